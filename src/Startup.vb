''' <summary>
''' Module-wide startup settings: tool names, a default mail address, site page addresses, test and
''' error-display switches that are both off, a scan count of five, and version strings. All are
''' mutable Friend fields rather than constants.
''' </summary>
Module Startup

	Friend FrToolShortName As String = "WifiChannelPicker"
	Friend FrToolGeneralName As String = "Wifi Channel Picker"
	Friend FrToolName As String = "Wifi Channel Picker"
	Friend strFrDefaultMailAddress As String = "FirstStartup@mail.example"
	Friend strFrHomePageUrl As String = "http://www.vendor-site.example"
	Friend strFrSupportPageUrl As String = "http://www.vendor-site.example/support.html"
	Friend strFrFreeWarePageUrl As String = "http://www.vendor-site.example/freeware.html"
	Friend boolFrTestMode As Boolean = False
	Friend boolFrShowError As Boolean = False
	Friend intFrNumberOfScans As Integer = 5
	Friend strFrversionDate As String = "24 september 2015"
	Friend strFrAppVersion As String = "2.0.2.1"

End Module
