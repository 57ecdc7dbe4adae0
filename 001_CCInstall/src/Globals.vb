''' <summary>
''' Holds the settings and shared state for a launcher that starts a setup program unless the
''' Windows country appears in an exclusion list file. The form fills the country text, list and
''' flags when it loads.
''' </summary>
Module Globals

	Public Const NoCountryCheck_ArgCmd As String = "/NCC"

	Public Const WindowsCountry_Key As String = "HKEY_CURRENT_USER\Control Panel\International\GEO"
	Public Const WindowsCountry_Entry As String = "Nation"

	Public Const FilteredCountries_NameExtPath As String = "Excluded_Countries.lst"
	Public Const FilteredCountries_Rows As Integer = 5

	Public Country_ID As String
	Public Const Country_ID_Prefix As String = "_"
	Public Const Country_ID_Suffix As String = "_"
	Public FilteredCountries_List As String

	Public Const InstallExe As String = "Setup.exe"
	Public Const Dir_Separator As String = "\"

	Public ForcedInstall_Flg As Boolean
	Public DeniedInstall_Flg As Boolean

End Module
