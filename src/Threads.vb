''' <summary>
''' Two module-wide name strings for a root thread and another thread.
''' </summary>
Module Threads
	Friend strFrRootThread As String = "rootthread"
	Friend strFrOtherThread As String = "otherthread"
End Module
