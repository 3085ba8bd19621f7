''' <summary>
''' Date format strings: a full timestamp with milliseconds, and a date only.
''' </summary>
Module Formats
	Friend FrDateFormat As String = "MM-dd-yyyy HH:mm:ss.fff"
	Friend FrFileDateFormat As String = "MM-dd-yyyy"
End Module
