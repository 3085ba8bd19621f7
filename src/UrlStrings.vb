''' <summary>
''' Three module-wide page addresses on one site, named for connect, post and cancel.
''' </summary>
Module UrlStrings

	Friend strFrUrlConnect As String = "http://www.vendor-site.example/zDisclaimer/Connect.aspx"
	Friend strFrUrlPost As String = "http://www.vendor-site.example/zDisclaimer/Post.aspx"
	Friend strFrUrlCancel As String = "http://www.vendor-site.example/zDisclaimer/Cancel.aspx"

End Module
