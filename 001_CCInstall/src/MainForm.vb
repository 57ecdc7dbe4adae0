' Reads the user's Windows country from the registry and up to five lines of an exclusion file
' next to the executable. It then starts the setup program if the country is not listed, or always
' when forced. The application ends after this check.
Imports System.IO
Imports Microsoft.Win32.Registry
Imports System.Windows.Forms.Cursor

Friend Class MainForm

Private Sub MainForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Current = Cursors.WaitCursor

		'LOCAL DECLARATION
		Dim oFile As Object
		Dim Fname As String
		Dim oFSO As Object
		Dim nRecord As Integer
        Dim Launch_Flg As Boolean

		oFSO = CreateObject("Scripting.FileSystemObject")

		ForcedInstall_Flg = False
        DeniedInstall_Flg = False

		'Force install
		If My.Application.CommandLineArgs.Count > 0 Then
			' The forcing switch counts only as the first argument, and case does not matter.
			If My.Application.CommandLineArgs.Item(0).ToUpper.Equals(NoCountryCheck_ArgCmd.ToUpper) Then
				ForcedInstall_Flg = True
			End If
		End If

		'Load the Windows Country
		Country_ID = My.Computer.Registry.GetValue(WindowsCountry_Key, WindowsCountry_Entry, Nothing)
		' With the underscores added, country 84 matches only "_84_" and not "_184_" or "_842_".
		Country_ID = Country_ID_Prefix & Country_ID & Country_ID_Suffix

		'Load the Filtered Countries
		Fname = My.Computer.FileSystem.CombinePath(My.Application.Info.DirectoryPath, FilteredCountries_NameExtPath)
        If oFSO.FileExists(Fname) Then
            ' Get File Object, open file in read, no create mode
            oFile = oFSO.OpenTextFile(Fname, 1S, False, -2S)

            ' Add it to the list of countries
            FilteredCountries_List = String.Empty
            ' Lines are joined with no separator, so matching depends on the underscores already
            ' in the file.
            For nRecord = 1 To FilteredCountries_Rows
                If oFile.AtEndOfStream Then Exit For
                FilteredCountries_List = FilteredCountries_List & oFile.Readline
            Next nRecord

            ' Close file.
            oFile.Close()
        Else
            ' If the list file is missing, install is blocked unless it is forced.
            DeniedInstall_Flg = True
        End If

		'Launch the Installer
        Fname = My.Computer.FileSystem.CombinePath(My.Application.Info.DirectoryPath, InstallExe)
        ' Forced launches always run; otherwise the launch needs a found list that doesn't contain
        ' the country, compared case-insensitively.
        Launch_Flg = ForcedInstall_Flg Or Not (DeniedInstall_Flg Or UCase(FilteredCountries_List).Contains(UCase(Country_ID)))
        If Launch_Flg And oFSO.FileExists(Fname) Then
            Process.Start(Fname)
        End If

		Current = Cursors.Default
		
		End
	End Sub
End Class
