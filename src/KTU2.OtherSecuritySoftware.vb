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
        ' Blocks the calling thread for 500 ms before the scan begins, so the whole method always
        ' takes at least that long.
        System.Threading.Thread.Sleep(500)

        ' Holds each line of incompatible_software.txt during the counting pass. Only whether it
        ' is Nothing matters there, because the names are read again after the lists are reopened.
        Dim str_info As String
        ' Names of files to look for, read from incompatible_software.txt. Slots are filled from
        ' index 1, so name_index and driver_name_count line up with the array slots.
        Dim driver_names() As String
        Dim copyright_count As Long
        ' Number of lines counted in incompatible_software.txt. As a Short it can hold at most
        ' 32767.
        Dim driver_name_count As Short
        ' Set to 1 once the first list has been read to its end, so later passes of the counting
        ' loop go straight to the second list.
        Dim names_counted As Short
        ' Set to 1 when both readers have been closed and reopened at the start of their files.
        Dim lists_reopened As Short
        Dim copyright_index As Short
        Dim name_line As Single
        Dim copyright_line As Double

        ' Shared tally of every match from devices, services, processes and driver files. At the
        ' end, only whether it is above zero decides if anything is shown.
        Dim found_count As Short
        ' Holds each line of drv_info.txt during the counting pass. As with str_info, only the
        ' count it drives is kept.
        Dim ss1 As String
        Dim copyrights_reader As IO.StreamReader
        Dim driver_names_reader As IO.StreamReader
        Dim name_index As Short
        Dim copyrights() As String

        'for processes
        Dim oTheProcesses() As System.Diagnostics.Process
        ' Loop variable for the process scan, declared here and reused by the For Each below.
        Dim oTheProcessInfo_proc_mod As System.Diagnostics.Process

        ' From here on, a statement that throws is skipped and execution resumes at the next
        ' statement, so failures below never reach the caller.
        On Error Resume Next

        ' Report text built up by every scan stage and shown once at the end.
        Dim str_unsysinfo As String

        ' Starting from an empty string lets every match simply append its entry with &, with no
        ' special case for the first entry.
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
                found_count += 1
                ' Entry layout is the service type name (for example KernelDriver), then the
                ' display name, then the service name, each ended by vbCr, with one empty line
                ' between entries.
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString.ToLower Like "*symantec core lc*" Then
                ' Every branch body is the same two lines and only the condition differs. A new
                ' pattern therefore needs its own ElseIf with both lines copied.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString Like "*SYMTDI*" Then
                ' This pattern is applied to the display name without ToLower, so under the
                ' default Option Compare Binary only this exact case matches. The same holds for
                ' the other patterns here that skip ToLower.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Eset
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset*" AndAlso Not (sdc.DisplayName.ToString.ToLower Like "*esettings service*") Then
                ' A plain "*eset*" would also match "esettings service", which contains "eset" as
                ' a substring. The Not clause keeps that one out.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*nod32*" Then
                ' The display name is lowered before the test, so a pattern in this form must
                ' itself be all lowercase. One with any capital letter could never match.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*epfw*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset personal firewall*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset service*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset http server*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*easdrv*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eamon*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Avira
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avira*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*permanent protection against*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avfw packet filter miniport*" Then
                ' A multi-word pattern matches only when its words appear together, in this order
                ' and with single spaces, somewhere in the display name.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avfwot*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avgntflt*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Comodo
            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo internet security helper service*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'trend micro
            ElseIf sdc.DisplayName.ToString.ToLower Like "*trend micro*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Dr.Web
            ElseIf sdc.DisplayName.ToString Like "*Dr.Web*" Then
                ' Like treats the dot as a literal character, so only names with the dot in that
                ' spot match here. The next branch takes the spelling without it.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString Like "*DrWeb*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'agnitum
            ElseIf sdc.DisplayName.ToString.ToLower Like "*agnitum firewall driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr


                'Sandboxcontrol
            ElseIf sdc.DisplayName.ToString Like "*SandBox*" Then
                ' Without ToLower this pattern needs the exact capitals as written. A display name
                ' holding the same word in other casing is passed over.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'VBox BXSVC for AV protection
            ElseIf sdc.DisplayName.ToString Like "*VBEngNT*" Then
                ' Letters have no special meaning to Like, so the text between the two asterisks
                ' is a plain substring test.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'AVG
            ElseIf sdc.DisplayName.ToString Like "*AVG *" Then
                ' "*AVG *" needs a space after AVG, so "AVG Firewall" matches and "AVGIDSAgent"
                ' does not.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'BDFM
            ElseIf sdc.DisplayName.ToString = "BDFM" Then
                ' Plain = compares the whole display name, so it must be exactly BDFM, including
                ' case.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString Like "*BitDefender*" Then
                ' This mixed-case pattern needs that exact casing in the display name. The
                ' exact-name branches after it cover short names that hold no such substring.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "bdfsfltr" Then
                ' A display name that differs from this one only in case is not equal to it, falls
                ' through every later branch, and is not counted.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "bdftdif" Then
                found_count += 1
                ' As with the other exact names, the whole display name must equal this text, so
                ' extra words or a suffix stop the match.
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "BDSelfPr" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "BDVEDISK" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'panda
            ElseIf sdc.DisplayName.ToString.ToLower Like "*panda *" Then
                ' The trailing space is part of the pattern, so "panda security" matches and
                ' "pandasvc" alone does not.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
                'Dr Web
            ElseIf sdc.DisplayName.ToString Like "*SpIDer Guard *" Then
                ' The space before the closing asterisk means the words must be followed by a
                ' space. A display name that ends right after them does not match.
                found_count += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            End If

        Next

        '--------------------------------------------------------------------------
        'for services

        For Each ss As ServiceProcess.ServiceController In arrServices

            'Symantec
            If ss.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                ' This uses the same first-match rule and entry layout as the device loop above.
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString Like "*SYMTDI*" Then
                found_count += 1
                ' Devices and services are separate lists, so a pattern needed for both must
                ' appear in both chains. This chain has its own order and a somewhat different set
                ' of patterns.
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString.ToLower Like "*eset*" AndAlso Not (ss.DisplayName.ToString.ToLower Like "*esettings service*") Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*nod32*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*epfw*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eset personal firewall*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eset service*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eset http server*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*easdrv*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eamon*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'Avira
            ElseIf ss.DisplayName.ToString.ToLower Like "*avira*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*permanent protection against*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*avfw packet filter miniport*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*avfwot*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*avgntflt*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'Comodo
            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo internet security helper service*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'AVG
            ElseIf ss.DisplayName.ToString Like "*AVG *" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString Like "*AVG8 *" Then
                ' A display name with the digit 8 between the three letters and the space fails
                ' the pattern above, which needs the space right after the letters. This branch
                ' catches that form.
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'BDFM
            ElseIf ss.DisplayName.ToString = "BDFM" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString Like "*BitDefender*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "bdfsfltr" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "bdftdif" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "BDSelfPr" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "BDVEDISK" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'panda
            ElseIf ss.DisplayName.ToString.ToLower Like "*panda *" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'trend micro
            ElseIf ss.DisplayName.ToString.ToLower Like "*trend micro*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'Dr. Web
            ElseIf ss.DisplayName.ToString Like "*SpIDer Guard *" Then
                found_count += 1
                ' In this chain the two-word pattern comes before the dotted and undotted
                ' spellings, the reverse of the device chain. Because the first match wins, the
                ' order only decides which branch counts a name, not whether it is counted once.
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'Dr.Web
            ElseIf ss.DisplayName.ToString Like "*Dr.Web*" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString Like "*DrWeb*" Then
                found_count += 1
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

            ' ProcessName is lowered and compared with a lowercase literal, so the test ignores
            ' the casing reported for the executable.
            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "acs" Then
                found_count += 1
                ' Process entries keep the three-line shape of service entries, with the
                ' Processes1 text on the first line in place of a service type.
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "acs" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "op_mon" Then
                found_count += 1
                ' MainModule can throw for processes this one may not open, such as system
                ' processes or ones of another bitness. This whole line is then skipped, so the
                ' count above has risen but no entry is added for that process.
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "op_mon (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "sched" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "sched" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avgnt" Then
                found_count += 1
                ' Each process is checked against every name in turn, so the work grows with the
                ' number of running processes times the number of names.
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avgnt" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avwebgrd" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avwebgrd" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avesvc" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avesvc" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avmailc" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avmailc" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avguard" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avguard" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "cmdagent" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "cmdagent" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "bdagent" Then
                found_count += 1
                ' For some names the full executable path is added in parentheses after the name;
                ' the rest get only the bare name. The parenthesised form depends on MainModule
                ' being readable, as noted above.
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "bdagent (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "seccenter" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "seccenter (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "vsserv" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "vsserv" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "psctrls" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "psctrls (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "pavprsrv" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "pavprsrv (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "apvxdwin" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "apvxdwin (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "psimsvc" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "psimsvc (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "pavfnsvr" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "pavfnsvr (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "ufseagnt" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "ufseagnt (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "tmproxy" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "tmproxy" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "tmpfw" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "tmpfw" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "tmas_oemon" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "tmas_oemon (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spideragent" Then
                found_count += 1
                ' Each name has its own If rather than an ElseIf, so adding a name means adding a
                ' whole block. A single process can still match at most one block, since the names
                ' all differ.
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spideragent (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spidergate" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spidergate (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spiderui" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spiderui (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spiderml" Then
                found_count += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spiderml (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

        Next

        '---------------------------------------------------------------------
        str_info = ""
        ' An upper bound of 10240 gives slots 0 to 10240. The fill loops start at index 1, so slot
        ' 0 stays empty and at most 10240 names fit.
        driver_names = New String(10240) {}
        ss1 = ""
        ' drv_info.txt lines use the same layout, with up to 102400 entries from index 1.
        copyrights = New String(102400) {}
        ' The lists are read from the program's folder. Encoding.Default reads the files in the
        ' system ANSI code page.
        driver_names_reader = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\incompatible_software.txt", System.Text.Encoding.Default)
        ' Both files are open at once because the counting loop reads them in turn within one
        ' While.
        copyrights_reader = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\drv_info.txt", System.Text.Encoding.Default)

        ' This first pass only counts lines. The first reader is read through while
        ' driver_name_count counts the lines read, and then the second reader raises
        ' copyright_count the same way. The loop ends when drv_info.txt reaches its end, and is
        ' skipped when a list could not be opened.
        While driver_names_reader IsNot Nothing And copyrights_reader IsNot Nothing
            If names_counted <> 1 Then
                str_info = driver_names_reader.ReadLine()
                ' ReadLine gives Nothing only when no line is left, as with an empty file. In that
                ' case the count stays 0.
                If str_info IsNot Nothing Then driver_name_count += 1
                If driver_names_reader.EndOfStream = False Then
                    Continue While
                End If
                ' Setting the flag here stops the first list's block from running again, even
                ' though the While condition is tested on later passes.
                names_counted = 1
            End If

            If lists_reopened = 1 Then
                Exit While
            End If
            ' drv_info.txt is read one line per pass, and only once the first list is done, so the
            ' two files are never counted in an interleaved way.
            ss1 = copyrights_reader.ReadLine()
            If ss1 IsNot Nothing Then copyright_count += 1
            If copyrights_reader.EndOfStream = True Then
                Exit While
            End If
        End While

        ' lists_reopened is still 0 here, so both readers are always reopened. The counting pass
        ' has read them to the end, and the arrays below need the lines from the start.
        If lists_reopened <> 1 Then
            lists_reopened = 1
            'reset
            driver_names_reader.Close()
            copyrights_reader.Close()
            driver_names_reader = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\incompatible_software.txt", System.Text.Encoding.Default)
            ' After reopening, both readers sit at their first line, ready for the fill loops to
            ' read up to the counted number of lines.
            copyrights_reader = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\drv_info.txt", System.Text.Encoding.Default)
        End If


        'array
        For name_line = 1 To driver_name_count
            ' The Single loop counter is used as an array index. Option Strict Off lets VB convert
            ' it to an integer index implicitly.
            If (Not driver_names_reader.EndOfStream) Then
                ' If the file ends before driver_name_count lines, the later slots stay Nothing.
                driver_names(name_line) = driver_names_reader.ReadLine()
            End If
        Next
        ' The names reader is done once the array is filled; the file is not read again in this
        ' method.
        driver_names_reader.Close()

        ' The Double counter is used as an index the same way. The EndOfStream check stops reading
        ' if the file has fewer lines than counted.
        For copyright_line = 1 To copyright_count
            If (Not copyrights_reader.EndOfStream) Then
                ' Lines are stored as read, with no trimming or lowering, so trailing spaces on a
                ' drv_info.txt line keep it from matching.
                copyrights(copyright_line) = copyrights_reader.ReadLine()
            End If
        Next
        copyrights_reader.Close()


        ' Each listed name is checked as a file path. Names whose file does not exist are passed
        ' over without touching the count.
        For name_index = 1 To driver_name_count
            ' Each name from incompatible_software.txt is appended directly to drivers with no
            ' separator added. Each line must therefore be a bare file name or a relative path
            ' that fits after that prefix.
            If System.IO.File.Exists(drivers & driver_names(name_index)) Then
                ' legal starts empty on every pass, so a value from the previous file never
                ' carries over into this comparison.
                Dim legal As String = ""
                Dim prod As String
                Dim company As String
                Dim description As String
                ' Lowered so the file's own casing does not matter. The drv_info.txt lines it is
                ' compared with are not lowered, so they must be written in lowercase to match.
                legal = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & driver_names(name_index)).LegalCopyright.ToLower
                prod = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & driver_names(name_index)).ProductName.ToLower
                company = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & driver_names(name_index)).CompanyName.ToLower
                description = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & driver_names(name_index)).FileDescription.ToLower

                For copyright_index = 1 To copyright_count
                    If legal = copyrights(copyright_index) Then
                        found_count += 1
                        ' Driver file entries are a single full path line, unlike the three-line
                        ' service entries above.
                        str_unsysinfo = str_unsysinfo & drivers & driver_names(name_index) & vbCr
                    End If
                Next

            End If
        Next

        ' The balloon and the log get the same list. Nothing is shown when no device, service,
        ' process or driver file matched.
        If found_count > 0 Then
            'Show tray
            NotifyIcon1.ShowBalloonTip(5000, ktu, Un_software_detected1 & vbCr & vbCr & str_unsysinfo, ToolTipIcon.Warning)
            ' The log text is appended rather than replaced, so each run that finds something adds
            ' a new block under a row of asterisks. The block ends with one more vbCr than the
            ' balloon text.
            RichTextBox1.AppendText("***********************" & vbCr & Un_software_detected1 & vbCr & vbCr & str_unsysinfo & vbCr)
        End If

    End Sub

#End Region
End Class
