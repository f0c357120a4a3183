' Holds the state of a Windows Forms main form that reads and changes registry settings of an
' installed antivirus product, and keeps its own settings in a second key. The designer fields
' declare the form's controls. The constructor builds the controls with InitializeComponent and
' then opens the registry keys the rest of the class works through. Most other fields are public
' strings and byte flags shared between the form's methods, so any code holding the form can read
' or change them. The key fields are Nothing until the constructor has run.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.ServiceProcess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class KTU2
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so handler methods with a Handles clause attach to
    ''' whatever object the field currently holds. Assigning a new control to one of these fields
    ''' moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    ''' <summary>
    ''' The three FileSystemWatcher fields raise their Changed, Created, Deleted and Renamed events
    ''' only while their EnableRaisingEvents property is True.
    ''' </summary>
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents FileSystemWatcher2 As System.IO.FileSystemWatcher
    Friend WithEvents FileSystemWatcher3 As System.IO.FileSystemWatcher
    Friend WithEvents Processes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents LinkLabel6 As LinkLabel
    Friend WithEvents ComboBox6 As ComboBox
    ''' <summary>
    ''' A ServiceController keeps the status it last read, so its Status stays the same until
    ''' Refresh is called, even if the service has since started or stopped.
    ''' </summary>
    Friend WithEvents ServiceController1 As ServiceController
    Friend WithEvents Label46 As Label
    Friend WithEvents FolderBrowserDialog2 As FolderBrowserDialog
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As Label


    ''' <summary>
    ''' Order matters here: InitializeComponent must build the controls before anything else touches
    ''' the form, and the registry keys are opened only after that. OpenSubKey returns Nothing when
    ''' a key does not exist, so OS_patch, dpi_ and environment1 can be Nothing on a machine that
    ''' lacks those keys. Opening an HKLM key as writable needs administrative rights, and without
    ''' them the call throws, so the form is never constructed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' SOFTWARE is opened writable, so later code can create or change values anywhere under
        ' HKLM\SOFTWARE through it.
        SOFTWARE = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        OS_patch = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion")
        dpi_ = Registry.CurrentUser.OpenSubKey("Control Panel\Desktop")
        ' environment1 is opened writable so values in the antivirus product's environment key can
        ' be changed. If the product's key is absent, this field is Nothing.
        environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\environment", True)
        ' The program's own settings are all kept in the one key HKLM\SOFTWARE\KTU.
        reg_use_animation = Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU")
        ' CreateSubKey opens the key writable, or creates it if it is missing. Every field
        ' assigned from here down to Show_traces_MSG_ holds a reference to that same RegistryKey
        ' object, so a value written through one is seen through all of them. Closing or disposing
        ' any one of them closes the key for all the others.
        reg_check_security = reg_use_animation
        reg_block_threats = reg_use_animation
        reg_terminate_threats = reg_use_animation
        reg_only_suspect = reg_use_animation
        after_update = reg_use_animation
        reg_color = reg_use_animation
        reg_use_graphics = reg_use_animation
        reg_use_sound = reg_use_animation
        reg_minimize_to_tray_on_startup = reg_use_animation
        delta = reg_use_animation
        RunIfTaskSkiped1_ = reg_use_animation
        copy_av_signat_ = reg_use_animation
        copy_av_signat_dir = reg_use_animation
        Show_traces_MSG_ = reg_use_animation
        ' ktu_root is the folder of the running executable rather than the current working
        ' directory, so paths built from it do not depend on how the program was started.
        ktu_root = My.Application.Info.DirectoryPath
        ktu = "KIS Tweak Util 2"
        ' The thread is only constructed here, and traces_on does not run until Start is called on
        ' it. A Thread object can be started only once, so running the method again needs a new
        ' Thread.
        newThread_traces_ = New System.Threading.Thread(AddressOf traces_on)
        ' AV_installed is set to 1 whatever the registry lookups above returned.
        AV_installed = 1
    End Sub


    ''' <summary>
    ''' Shared, so one value serves every KTU2 instance and can be read through the class name
    ''' without a form.
    ''' </summary>
    Public Shared build As Short
    Dim gsi_text As String
    Dim file_ver_text As String
    Dim gsi_ As Byte
    Public dir2 As String
    ''' <summary>
    ''' In this VB declaration every name in the list takes the trailing As Byte, so each flag holds
    ''' a value from 0 to 255.
    ''' </summary>
    Public use_animation, check_security, block_threats, only_suspect, terminate, after_update_, use_graphics, use_sound, minimize_to_tray_on_startup, RunIfTaskSkiped1, copy_av_signat As Byte
    Public index As Double
    Public vista As Byte
    ''' <summary>
    ''' The continuation keeps this as one declaration. trace_level is a String, while traces_flag
    ''' and old_kis both take the trailing As Byte.
    ''' </summary>
    Public trace_level As String, _
     traces_flag, old_kis As Byte
    Dim FullName As String
    Dim ShortName As String
    Dim NameWithoutType As String
    Dim Custom_dir_Security_Analyzer As String
    ''' <summary>
    ''' SOFTWARE is the writable HKLM\SOFTWARE key. It is a separate object from the
    ''' HKLM\SOFTWARE\KTU key used by the fields below.
    ''' </summary>
    Public SOFTWARE As RegistryKey
    ''' <summary>
    ''' reg_use_animation is the only object created for the program's own key. The fourteen
    ''' RegistryKey fields declared after it here are all set to this same object in the
    ''' constructor.
    ''' </summary>
    Public reg_use_animation As RegistryKey
    Public reg_check_security As RegistryKey
    Public reg_block_threats As RegistryKey
    Public reg_terminate_threats As RegistryKey
    Public reg_only_suspect As RegistryKey
    Public after_update As RegistryKey
    Public reg_color As RegistryKey
    Public reg_use_graphics As RegistryKey
    Public reg_use_sound As RegistryKey
    Public reg_minimize_to_tray_on_startup As RegistryKey
    Public delta As RegistryKey
    Public RunIfTaskSkiped1_ As RegistryKey
    Public copy_av_signat_ As RegistryKey
    Public copy_av_signat_dir As RegistryKey
    Public Show_traces_MSG_ As RegistryKey
    Public ktu_root As String
    ''' <summary>
    ''' dpi_ is opened read-only, so values can be read through it but writing through it fails.
    ''' </summary>
    Public dpi_ As RegistryKey
    Public dpi As Short
    Dim k As Double
    Public linklabel1_tooltip As String
    Public linklabel1_av_core_tooltip As String
    Public tooltip_help As String
    ''' <summary>
    ''' A reader stored in this field keeps its file open until it is closed or disposed, even after
    ''' the method that opened it returns.
    ''' </summary>
    Public fileReader As System.IO.StreamReader
    Public help_PID As Short
    ''' <summary>
    ''' A Process object holds a handle to its process until it is disposed, including after the
    ''' process has exited.
    ''' </summary>
    Public help As Process
    Public pr As Process
    ''' <summary>
    ''' All five names take the trailing As String.
    ''' </summary>
    Public yes, no, performance_wizzard_Text, performance_wizzard_Text2, performance_wizzard_Text3 As String
    Public a As String
    Public b As String
    Public c, _
     cc As Double
    ''' <summary>
    ''' As Byte is not used here; the trailing As String covers all five names.
    ''' </summary>
    Public ReportStoreFolderChangeDone, TerminateProcessText1, TerminateProcessText2, TerminateProcessButtonOK, TerminateProcessButtonCancel As String
    Dim UnavialableWhenKIS8_Installed1 As String
    Dim UnavialableWhenKIS8_Installed2 As String
    Dim UnavialableWhenKIS8_Installed3 As String
    Dim VeryOldVersion1 As String
    Dim VeryOldVersion2 As String
    Dim DownloadNewVer As String
    Public NoGSI_File_open As String
    Public ProcessNotFound1 As String
    Public ktu As String
    ''' <summary>
    ''' Shared applies to both names, so NothingToDo and NothingToDo2 are class-wide, unlike the
    ''' other message strings, which belong to each form instance.
    ''' </summary>
    Public Shared NothingToDo, NothingToDo2 As String
    Public ReportStoreFolderSelectNewFolderDialogDescription As String
    Public BasesStoreFolderSelectNewFolderDialogDescription As String
    Public SettingsChanged, SettingsChanged2 As String
    Public unselectable1 As String
    Public unselectable2 As String
    Public unselectable3 As String
    Public unselectable4 As String
    Public LanguageSettingsSwithErrorMessage1 As String
    Public LanguageSettingsSwithErrorMessage2 As String
    Public LanguageSettingsSwithErrorMessage3 As String
    Public LanguageSettingsSwithErrorMessage4 As String
    Public for_ As String
    Public ProductRoot As String
    Public logs_on As String
    Public logs_on2 As String
    Public TracesOff As String
    Public file_not_found As String
    Public AntivirusNotRunning1 As String
    Public AntivirusNotRunning2 As String
    Public TraceFileEnable1 As String
    Public TraceFileEnable2 As String
    Public TraceFileEnable3 As String
    Public TraceFileEnable4 As String
    Public planed_bases_copy_folder As String
    Dim q_bases As String
    Dim q_bases2 As Long
    Dim q_bases3 As String
    Public write_to_file As Byte
    Dim ParserToolMenuText1 As String
    Dim error_traces_on As String
    Dim TurnOffIfSizeMoreThat As String
    Dim AutoTracesTurnOff_size0 As String
    Dim av_not_running As String
    Dim not_installed As String
    Dim index1 As String
    Dim index2 As String
    Public low_disk_space As String
    Public low_disk_space2 As String
    Public low_disk_space3 As String
    Public low_disk_space_2 As String
    Public low_disk_space2_2 As String
    Public low_disk_space3_2 As String
    Public traces_on_ As Byte
    Public file_av_text As String
    Public web_av_text As String
    Public mail_av_text As String
    Public perf_index As Integer
    Public ProductType_ As String
    Public StrangeFileDetected1 As String
    Public StrangeFileDetected2 As String
    Public StrangeFileDetected3 As String
    Public Processes1 As String
    Dim Drivers_and_Services1 As String
    Dim Custom_ComboBox6 As String
    Public Performance1 As String
    ''' <summary>
    ''' This field is typed Object, so calls such as Start on it are late-bound and resolved at run
    ''' time, which compiles only with Option Strict Off. A misspelled member name fails when the
    ''' call runs, not when the code compiles.
    ''' </summary>
    Public newThread_traces_ As Object
    Public side_panel_open As Byte
    Public TraceRoot As String
    Public AntivirusFail1 As String
    Public AntivirusFail2 As String
    Public TraceFilesFound1 As String
    Public TraceFilesFound2 As String
    ''' <summary>
    ''' Array is the untyped base class, so elements read from these three fields come back as
    ''' Object and need casts or late binding.
    ''' </summary>
    Public file_names As Array
    Public file_names2 As Array
    Public file_names3 As Array
    ''' <summary>
    ''' As Short, each of these sizes is limited to 32767.
    ''' </summary>
    Public array_size As Short
    Public array_size2 As Short
    Public array_size3 As Short
    Public array_size4 As Short
    Public dmp_files As String
    Public log_files As String
    Public SelfProtectionEnabled As String
    Public SelfProtectionDisabled As String
    Public TurnOffTraces1 As String
    Public TurnOffTraces2 As String
    Public TurnOffTraces3 As String
    Public LoggingMainWindowTurnOffText1 As String
    Public LoggingMainWindowTurnOffText2 As String
    Public LoggingMainWindowTurnOffText3 As String
    Public auto_traces_turn_off As Byte
    ''' <summary>
    ''' turn_off_time_choice is a Single. The size fields that follow are Long, so a limit above
    ''' 2,147,483,647 still fits in them.
    ''' </summary>
    Public turn_off_time_choice As Single
    Public turn_off_size_choice As Long
    Public traces_auto_turn_off_files_size As Long
    ''' <summary>
    ''' This field is Shared, while turn_off_time_choice and turn_off_size_choice above are per
    ''' instance.
    ''' </summary>
    Public Shared turn_off_seconds As Long
    ''' <summary>
    ''' Until assigned, a Date field holds Date.MinValue, which is midnight on 1 January of year 1.
    ''' Any real date compares later than an unset DateToTurnOff.
    ''' </summary>
    Public DateNow As Date
    Public DateToTurnOff As Date
    Public SizeToTurnOff As Long
    Public ContextMenu1 As String
    Public TracesWillBeOff1 As String
    Public tray As Byte
    Public AV_installed As Byte
    Public about_1 As String
    Public TracesAlreadyTurnedOff As String
    Public ProgramFileNotFound1 As String
    Public ProgramFileNotFound2 As String
    Public gr_box_location_X As Short
    Public gr_box_location_y As Short
    Public closing_1 As Byte
    Public close_cicle As Short
    Public running As String
    Public not_running As String
    Public half_running As String
    Public kis_running As Byte
    Public AboutKIS As String
    Public AboutKAV As String
    Public newFiles As String
    Public detect As String
    Public detected2 As String
    Public block As String
    Public bit64 As Byte
    Public pr_loc As String
    Public pr_loc2 As String
    Public Information As String
    Public ErrorCopyBases_AV_not_found As String
    Public msg_cb As String
    Dim LinkURL1 As String
    Dim LanguageSettingsGetOtherLanguage1 As String
    Dim make_copy As String
    Dim make_copy2 As String
    Dim window_title As String
    Dim FolderBrowserDialog1Description As String
    Dim read_only_message As String
    Dim BasesCopyDone1 As String
    Dim BasesCopyDone2 As String
    Dim FolderExist1 As String
    Dim FolderExist2 As String
    Dim LanguageSettingsMainWindowText1 As String
    Dim OtherToolsMenuText1 As String
    Dim OtherToolsMenuText2 As String
    Dim OtherToolsMenuText3 As String
    ''' <summary>
    ''' OS_patch is opened read-only on HKLM\SOFTWARE\Microsoft\Windows NT\CurrentVersion, the key
    ''' where Windows keeps its version details, so values can only be read through it.
    ''' </summary>
    Public OS_patch As RegistryKey
    Public PerformanceWizzard2_1 As String
    Public PerformanceWizzard2_2 As String
    Public PerformanceWizzard2_3 As String
    Public windir As String
    Public drivers As String
    Dim BasesDelta1 As String
    Dim BasesAfterUpdate1 As String
    Dim BasesBeforeUpdate1 As String
    Dim update_done As String
    Dim BetaSource1 As String
    Dim BetaSource2 As String
    ''' <summary>
    ''' The line continuation keeps one declaration, so both AV_update_done and rollback_done are
    ''' Byte.
    ''' </summary>
    Public AV_update_done, _
     rollback_done As Byte
    Dim manual_copy As Byte
    Dim DaysButton1 As String
    Dim DaysButton2 As String
    Dim SelectButton1 As String
    Public Show_traces_MSG As String
    Dim distonation_not_selected As String
    Public Un_software_detected1 As String
    Public help_err1 As String
    Public File_AV_name As String
    Public help_err2 As String
    Dim error_ As String
    Public x As Single
    Public y As Single
    Public generation As Double
    Public environment1 As RegistryKey
    ''' <summary>
    ''' Unlike environment1, the RegistryKey fields from settings to rollback_KIS are not assigned
    ''' in the constructor, so they are Nothing after construction. Any call on them before they are
    ''' set throws a NullReferenceException.
    ''' </summary>
    Public settings As RegistryKey
    Public data As RegistryKey
    Public file_av As RegistryKey
    Public file_av2 As RegistryKey
    Public web_av As RegistryKey
    Public TracesFile As RegistryKey
    Public Mail_Monitoring As RegistryKey
    Public Scan_Vulnerabilities As RegistryKey
    Public rollback_KIS As RegistryKey
    Public SelfProtection As Byte
    Public BasesOutOfDatePeriod As Short
    Public QuarantineStartupScan As Byte
    Public BatterySafeLimit As String
    Public LastSuccessfulFullScan As Long
    Public UseVirtualKdb As Short
    ''' <summary>
    ''' Both file_av_ and web_av_ take As Short. They are separate from the file_av and web_av
    ''' RegistryKey fields above, whose names differ only by the trailing underscore.
    ''' </summary>
    Public file_av_, web_av_ As Short
    Public EmulEnable As Short

    Public Traces As String
    ''' <summary>
    ''' The As clause covers the whole list, so DataRoot and report are both String.
    ''' </summary>
    Public DataRoot, report As String

End Class
