''' <summary>
''' Module-wide snapshotting defaults: five Boolean flags, with WifiAverage and AllWifi on, and
''' three Integer settings of 500, 3 and 10.
''' </summary>
Module Snapshotting

	Friend boolFrWifiAverage As Boolean = True
	Friend boolFrWifiLowest As Boolean = False
	Friend boolFrAllWifi As Boolean = True
	Friend boolFrOnboardWifi As Boolean = False
	Friend boolFrUsbWifi As Boolean = False
	Friend intFrSnapshotSleep As Integer = 500
	Friend intFrMinimumNrOfPoints As Integer = 3
	Friend intFrMinimalSignalStrength As Integer = 10

End Module
