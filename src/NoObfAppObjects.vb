' Shared registry hives, subkey paths and value names. Paths are relative to the hive root, and
' AppInstallDate stores its timestamp under Identities.
Imports Microsoft.Win32
Module NoObfAppObjects
	Friend hiveFrCurUser As RegistryHive = RegistryHive.CurrentUser
	Friend hiveFrLocalMachine As RegistryHive = RegistryHive.LocalMachine
	Friend strFrRegCompanyRoot As String = "Software\MitaBex"
	Friend strFrRegAppRoot As String = "Software\MitaBex\WifiChannelPicker"
	Friend strFrRegIsInstalled As String = "Identities"
	Friend strFrCheckInstalled As String = "Identity BeginRun"
	
End Module
