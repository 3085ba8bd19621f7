''' <summary>
''' Query-string fragments, each a leading ? or &amp; followed by a parameter name.
''' </summary>
Module SystemAspx

	Friend strFrGetEmailPost As String = "?EM="
	Friend strFrGetToolTypePost As String = "&TO="
	Friend strFrGetToolTypeVersion As String = "&VS="
	Friend strFrGetToolTypeCancel As String = "?TO="

End Module
