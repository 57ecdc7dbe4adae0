Option Strict Off
Option Explicit On
Module Globals

    ' Arguments Section '

    ' Run Normally Arguments '

    Public Const ArgCMD_StatusNotPresent As String = "/notpresent" ' Informs the application that Internet Connection is not present
    Public Const ArgCMD_NormalRun1 As String = "/normal-run1" ' NOTE: Its value is passed by instruction from the RegisterWizard (old version)
    Public Const ArgCMD_Idle As String = "/idle" ' NOTE: Its value is passed by instruction from the RegisterWizard (new version)
    Public Const ArgCMD_NormalRun2 As String = "/normal-run2" ' Informs the application that Internet Connection is present
    Public Const ArgCMD_Disabled As String = "/disabled" ' Stops the application from popping up
    Public Const ArgCMD_EnableRun1 As String = "/enable-run1" ' Re-enables the application after a disabled time

    ' Diagnostic Mode Arguments  '

    Public Const ArgCMD_Diag As String = "/diag"
    ''' <summary>
    ''' Starts False, so diagnostic mode is off unless something sets it.
    ''' </summary>
    Public DiagModeEnabled_Flag As Boolean

    ' Application Status Variable (undocumented)'

    Public ApplicationStatus As String

    ' File Names/Paths Section '

    Public Const PopUpCompletedLogFile_NamePath As String = "Completed.log" ' It stores all time that the application pops-up and the serial number
    Public Const LogModelFile_NamePath As String = "LogModel.log" ' It contains the log file layout

    ' Settings Section '

    ' PopUp Keys '

    Public Const SettingSection_PopUpStatus_Entry As String = "PopUp_Status" ' Enable PopUp (True = Enable (default))
    Public Const SettingSection_PopUpDisabledMonth_Entry As String = "PopUpDisabled_Month" ' PopUp Disabled Due to Registration remind or max remind time exceeded
    Public Const SettingSection_PopUpDisabledYear_Entry As String = "PopUpDisabled_Year" ' PopUp Disabled Due to Registration remind or max remind time exceeded
    ''' <summary>
    ''' Pause length in months; Short keeps it within -32768 to 32767.
    ''' </summary>
    Public Const MonthDelay As Short = 3 ' Number of months (for remind or max remind time)

    ' Language Section '

    Public Const WindowsLanguage_Key As String = "HKEY_CURRENT_USER\Control Panel\International" ' Key where Language ID is
    Public Const WindowsLanguage_Entry As String = "sLanguage" ' The entry

    Public Const LanguageFile_NamePath As String = "Lang_" ' Prefix of the language files
    Public Const LanguageFile_Extension As String = ".lcz" ' Extension of the language file
    Public Language_ID As String ' The Language ID
    ''' <summary>
    ''' Keep this equal to the last character of LanguageFile_NamePath ("Lang_").
    ''' </summary>
    Public Const Language_WildChar As String = "_" ' The prefix delimiter'

    Public Const DefaultLanguage_ID As String = "DefLang" ' Name of the default language file
    Public Const NewLine_ID As String = "<_new_line_>" ' Informs a New Line
    Public Const Arabic_ID_Ini As String = "AR" ' Language Code for Arabic
    Public Const Hebrew_ID As String = "HEB" ' Language Code for Hebrew

    ' Internet / Registration Web Information '

    Public Const RegistrationURLFile_NamePath As String = "Register.www" ' The filename & path
    Public Registration_WebLink As String ' The Registration Details Web Link inside the Products Registration
    ''' <summary>
    ''' The "_sn_" at the end must stay spelled exactly as Registration_WebLink_SNTag, or the serial
    ''' number has no place to go in the link.
    ''' </summary>
    Public Const Default_Registration_WebLink As String = "http://www.product-registration.example/stdreg/startpage.jsp?sn=_sn_" ' The Default Registration Details Web Link
    Public Const Registration_WebLink_SNTag As String = "_sn_" ' Serial Number Tag inside the Registration Details Web Link

    ' Text File Section '

    Public Enum IOMode ' The OpenTextFile mode
        ForReading = 1
    End Enum

    Public Enum FeaturesUsed ' The OpenTextFile format
        SystemDefault = -2
    End Enum

    ' WindowsRun Section '

    Public Const WindowsRun_Key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run" ' The Windows Startup Key

    ' Serial Number Section '

    Public SerialNumber As String ' Variable to store the Application's Serial Number
    ''' <summary>
    ''' A serial number is expected to be exactly this many characters.
    ''' </summary>
    Public Const SNLength As Integer = 22 ' SN string length (22 characters)
    Public SNFound_Flag As Boolean ' Sets or indicates whether the Serial Number was found

    ' Application Information Section '

    Public Const MainForm_SmallHeight As Integer = 425 ' The Small Height Mode of MainForm (without Registration Directory Button)
    ''' <summary>
    ''' This is 55 pixels taller than MainForm_SmallHeight, which is the room for the Registration
    ''' Directory Button.
    ''' </summary>
    Public Const MainForm_BigHeight As Integer = 480 ' The Big Height Mode of MainForm (with Registration Directory Button)
    Public App_ExeName As String ' Variable to store the Application's Executable Name (without extension)
    Public Const App_ExeExtension As String = ".exe" ' The Application's Executable Extension ('.exe')
    Public App_ExePath As String ' Variable to store the Application's Executable Path (without Executable Name)
    Public App_FullPathName As String ' Variable to store the Application's Full Path Name (e.g.: Application FullPath Name = App_ExePath + "\" + App_ExeName + App_ExeExtension)
    ''' <summary>
    ''' Unlike the other names here this is a variable, so it can be changed while the application
    ''' runs.
    ''' </summary>
    Public SettingSection_SubKey As String = "Settings" ' The Section Sub-Key of the SNWriteSaveSettingsClass Setting File

End Module
