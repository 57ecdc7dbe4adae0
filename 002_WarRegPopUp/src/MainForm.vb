''' <summary>
''' Shows a registration reminder window at startup and keeps its state in per-version registry
''' settings. On load it may quit before showing anything: when a completion marker file exists,
''' when a command-line switch re-enables it, or when the stored status says it is disabled or still
''' idle. Otherwise it loads localized captions, reads the BIOS serial number through WMI and fills
''' it into the registration link. When the window closes with the "show again" box unchecked, the
''' status advances from the first run to idle, and from the second run to disabled. The status
''' cycle is NormalRun1, then Idle, then NormalRun2 once the month delay passes, then Disabled.
''' </summary>
Friend Class MainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The form stays hidden and shows a wait cursor until every early exit has been passed, so a
	''' run that quits never flashes the window.
	''' </summary>
	Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Cursor.Current = Cursors.WaitCursor
        Visible = False

        Dim FSO As Object
        Dim SerialNumObj, WMIObj As Object
        Dim LangFILE As String
        Dim ManagedIOStream As Object

        FSO = CreateObject("Scripting.FileSystemObject")

        ' Starts at the small height, which hides the serial-number row; it grows only when a
        ' serial of the expected length is found.
        Height = MainForm_SmallHeight

        App_ExeName = My.Application.Info.AssemblyName

        App_ExePath = My.Application.Info.DirectoryPath

        App_FullPathName = My.Computer.FileSystem.CombinePath(App_ExePath, App_ExeName & App_ExeExtension)

        ' Keying settings by file version gives each new version a fresh status, so an upgrade
        ' shows the popup again.
        SettingSection_SubKey = "V" & FileVersionInfo.GetVersionInfo(App_FullPathName).FileVersion

        DiagModeEnabled_Flag = False

        '' Breaking condition [!1, Makes any further execution pointless from now on.]
        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(App_ExePath, PopUpCompletedLogFile_NamePath)) Then
            ' The marker file wins over the registry: the stored status is set to disabled before
            ' the process ends, so both stay in agreement.
            SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpStatus_Entry, ArgCMD_Disabled)
            End
            '' Breaking condition [!1, Makes any further execution pointless from now on.] (END)
        End If

        ' When the status entry is missing, the sentinel default marks a first run.
        ApplicationStatus = GetSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpStatus_Entry, ArgCMD_StatusNotPresent)

        '' Acessing Registry and Verifying and setting 'Program Status'
        If ApplicationStatus.Equals(ArgCMD_StatusNotPresent) Then
            ApplicationStatus = ArgCMD_NormalRun1
            SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpStatus_Entry, ApplicationStatus)
        End If

        If My.Application.CommandLineArgs.Count > 0 Then

            ' Only the first argument is examined, trimmed and compared case-insensitively; any
            ' further arguments are ignored.
            Select Case My.Application.CommandLineArgs(0).Trim.ToUpper

                ' Re-enabling resets the status, adds the executable to the Run key so it starts
                ' at logon, and ends without showing the form.
                Case ArgCMD_EnableRun1.ToUpper

                    '' Acessing Registry and Setting 'Program Status'
                    SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpStatus_Entry, ArgCMD_NormalRun1)

                    '' Acessing Registry and Setting RUN key
                    My.Computer.Registry.SetValue(WindowsRun_Key, App_ExeName, App_FullPathName)

                    End

                Case ArgCMD_Diag.ToUpper

                    ' The diagnostic flag lets the disabled and idle checks below fall through, so
                    ' the form still opens.
                    DiagModeEnabled_Flag = True

                    Exit Select

            End Select

        End If

        Select Case ApplicationStatus.ToUpper

            Case ArgCMD_Disabled.ToUpper

                If Not DiagModeEnabled_Flag Then End

            Case ArgCMD_Idle.ToUpper

                '' Acess Registry, Set Current Date and Compare Non-Volatile MonthYear Stamp with Current
                Dim tDisabledYear As Integer = CInt(Val(GetSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpDisabledYear_Entry, "")))
                ' Missing entries give Val("") = 0. Example: stored month 11 plus a total of 14
                ' rolls to month 2 of the following year; the single subtraction covers totals up
                ' to 24.
                Dim tDisabledMonth As Integer = CInt(Val(GetSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpDisabledMonth_Entry, "")) + MonthDelay)

                '' Adjust the Date
                If tDisabledMonth > 12 Then
                    tDisabledMonth = tDisabledMonth - 12
                    tDisabledYear = tDisabledYear + 1
                End If

                '' Compare the Current Date with the Stored Date
                If ((Now.Year > tDisabledYear) Or ((Now.Year = tDisabledYear) And (Now.Month >= tDisabledMonth))) Then

                    '' Acessing Registry and Setting 'Program Status'
                    ApplicationStatus = ArgCMD_NormalRun2
                    ' Once the delay has passed, NormalRun2 is saved, so the next close with the
                    ' box unchecked disables the popup for good.
                    SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpStatus_Entry, ApplicationStatus)

                Else

                    ' The delay has not yet passed: quit silently unless diagnostics are on.
                    If Not DiagModeEnabled_Flag Then End

                End If

        End Select

        Language_ID = My.Computer.Registry.GetValue(WindowsLanguage_Key, WindowsLanguage_Entry, Nothing)

        ' Files are tried in order: the exact language ID, then the ID with its last character
        ' swapped for the wildcard character, then the default language.
        LangFILE = My.Computer.FileSystem.CombinePath(App_ExePath, LanguageFile_NamePath & Language_ID & LanguageFile_Extension)

        If Not FSO.FileExists(LangFILE) Then

            LangFILE = My.Computer.FileSystem.CombinePath(App_ExePath, LanguageFile_NamePath & Language_ID.Substring(0, Language_ID.Length - 1) & Language_WildChar & LanguageFile_Extension)

            If Not FSO.FileExists(LangFILE) Then

                Language_ID = DefaultLanguage_ID

                LangFILE = My.Computer.FileSystem.CombinePath(App_ExePath, LanguageFile_NamePath & Language_ID & LanguageFile_Extension)

            End If

        End If

        ' The file is read as seven lines in a fixed order matching the controls below; if no file
        ' exists, the captions set at design time remain.
        If FSO.FileExists(LangFILE) Then

            ManagedIOStream = FSO.OpenTextFile(LangFILE, IOMode.ForReading, False, FeaturesUsed.SystemDefault)

            Text = Handle_NewLine_ID(ManagedIOStream.Readline)

            Msg1_Lbl.Text = Handle_NewLine_ID(ManagedIOStream.Readline)

            Msg2_Lbl.Text = Handle_NewLine_ID(ManagedIOStream.Readline)

            RegisterNow_But.Text = Handle_NewLine_ID(ManagedIOStream.Readline)

            Exit_But.Text = Handle_NewLine_ID(ManagedIOStream.Readline)

            ShowAgain_Ckb.Text = Handle_NewLine_ID(ManagedIOStream.Readline)

            SerialNumber_Lbl.Text = Handle_NewLine_ID(ManagedIOStream.Readline)

            ManagedIOStream.Close()

            ' Any ID with the Arabic prefix, or the Hebrew ID, mirrors the layout.
            If Language_ID.StartsWith(Arabic_ID_Ini) Or Language_ID.Equals(Hebrew_ID) Then
                RightToLeft = System.Windows.Forms.RightToLeft.Yes
            End If

        End If

        Text = Text & " - V" & FileVersionInfo.GetVersionInfo(App_FullPathName).FileVersion

        ' Queries the local machine's WMI namespace for BIOS data.
        WMIObj = GetObject("winmgmts:{impersonationLevel=impersonate}!\\.\root\cimv2")

        SerialNumObj = WMIObj.ExecQuery("Select * from Win32_BIOS")

        SerialNumber = ""

        ' If several BIOS instances are returned, the last one's serial is kept.
        For Each SN_ID As Object In SerialNumObj

            SerialNumber = SN_ID.SerialNumber

        Next

        SerialNumber = SerialNumber.Trim

        ' Only a serial of exactly the expected length is shown and used in the link.
        If SerialNumber.Length = SNLength Then

            Height = MainForm_BigHeight

            SerialNumber_Edt.Text = SerialNumber

            SerialNumber_Edt.Visible = True

            SerialNumber_Lbl.Visible = True

            SNFound_Flag = True

        Else

            SNFound_Flag = False

        End If

        ' The first line of this file, when present, replaces the built-in link template.
        Dim LinkFILE As String = My.Computer.FileSystem.CombinePath(App_ExePath, RegistrationURLFile_NamePath)

        If FSO.FileExists(LinkFILE) Then

            ManagedIOStream = FSO.OpenTextFile(LinkFILE, IOMode.ForReading, False, FeaturesUsed.SystemDefault)

            Registration_WebLink = ManagedIOStream.Readline

            ManagedIOStream.Close()

        Else

            Registration_WebLink = "http://www.registration.example/stdreg/startpage.jsp?sn=_sn_"

        End If

        ' Every occurrence of the tag is replaced without regard to case; with no valid serial,
        ' the tag is removed.
        If Registration_WebLink.ToUpper.Contains(Registration_WebLink_SNTag.ToUpper) Then

            If SNFound_Flag Then

                Registration_WebLink = Replace(Registration_WebLink, Registration_WebLink_SNTag, SerialNumber, 1, -1, CompareMethod.Text)

            Else

                Registration_WebLink = Replace(Registration_WebLink, Registration_WebLink_SNTag, "", 1, -1, CompareMethod.Text)

            End If

        End If

        Visible = True

        Cursor.Current = Cursors.Default

    End Sub

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.MainForm)
    End Sub

	Private Sub Exit_But_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Exit_But.Click
		' End stops the process without raising the Closed event, so the handler is called first
		' to save the state.
		MainForm_Closed(Me, New System.EventArgs())
		End
	End Sub

    ''' <summary>
    ''' The state advances only when the user unchecks "show again"; a checked box leaves the status
    ''' unchanged, so the popup returns on the next run.
    ''' </summary>
    Private Sub MainForm_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        '' Checks to see if the Checkbox is Checked or Unchecked
        If ShowAgain_Ckb.CheckState = CheckState.Unchecked Then

            Select Case ApplicationStatus.ToUpper

                Case ArgCMD_NormalRun1.ToUpper

                    ' Writes the month/year stamp that the idle branch of the load handler later
                    ' compares against.
                    SaveMonthYearStamp()

                    SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpStatus_Entry, ArgCMD_Idle)

                Case ArgCMD_NormalRun2.ToUpper

                    SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpStatus_Entry, ArgCMD_Disabled)

                    ' Copying the model log creates the completion marker checked at load, which
                    ' keeps the popup disabled even if the registry is reset.
                    If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(App_ExePath, LogModelFile_NamePath)) Then
                        My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.CombinePath(App_ExePath, LogModelFile_NamePath), My.Computer.FileSystem.CombinePath(App_ExePath, PopUpCompletedLogFile_NamePath), True)
                    End If

            End Select

        End If


    End Sub

    Private Sub Secret_Lbl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Secret_Lbl.Click
        ' Clicking this label opens the diagnostics view.
        Call PopUpDiags()
    End Sub

    Private Sub RegisterNow_But_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RegisterNow_But.Click
        ' Opens the finished link with the system's default handler.
        Process.Start(Registration_WebLink)
    End Sub

End Class
