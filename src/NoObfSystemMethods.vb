''' <summary>
''' Holds, as plain String fields, the netsh program name and its arguments, plus the names of
''' members, attributes and program identifiers that other code refers to by text at run time. The
''' module has no methods and no shared state beyond these fields, so no call order applies. Each
''' value must match the target name exactly, including case where the target is case-sensitive.
''' </summary>
Module NoObfSystemMethods

	''' <summary>
	''' netsh with these arguments lists visible wireless networks, including each access point's
	''' BSSID.
	''' </summary>
	Friend strFrMethodNetsh As String = "netsh"
	''' <summary>
	''' This holds only the arguments. A single command line is strFrMethodNetsh &amp; " " &amp;
	''' strFrMethodNetshCommand.
	''' </summary>
	Friend strFrMethodNetshCommand As String = "wlan show networks mode=bssid"

	''' <summary>
	''' Exact member names held as strings, so the compiler cannot check their spelling.
	''' </summary>
	Friend strFrMethodGetSecurityDescriptor As String = "GetSecurityDescriptor"
	Friend strFrMethodDescriptor As String = "Descriptor"
	Friend strFrMethodDACL As String = "DACL"
	Friend strFrMethodAccessMask As String = "AccessMask"
	Friend strFrMethodAceFlags As String = "AceFlags"
	Friend strFrMethodAceType As String = "AceType"
	Friend strFrMethodTrustee As String = "Trustee"
	Friend strFrMethodChangeStartMode As String = "ChangeStartMode"
	Friend strFrMethodDelete As String = "Delete"
	Friend strFrMethodStartService As String = "StartService"
	Friend strFrMethodStopService As String = "StopService"
	Friend strFrMethodPauseService As String = "PauseService"
	Friend strFrMethodResumeService As String = "ResumeService"
	Friend strFrMethodTerminate As String = "Terminate"
	Friend strFrMethodSetPriority As String = "SetPriority"
	Friend strFrMethodAttachDebugger As String = "AttachDebugger"
	Friend strFrMethodGetOwner As String = "GetOwner"
	Friend strFrMethodGetOwnerSid As String = "GetOwnerSid"
	Friend strFrMethodCreate As String = "Create"
	Friend strFrMethodChange As String = "Change"
	Friend strFrMethodSetDNSServerSearchOrder As String = "SetDNSServerSearchOrder"
	Friend strFrMethodSetWINSServer As String = "SetWINSServer"
	Friend strFrMethodAdd As String = "Add"
	Friend strFrMethodRemove As String = "Remove"
	''' <summary>
	''' Despite the strFrMethod prefix, this is a directory attribute name, not a method name.
	''' </summary>
	Friend strFrMethodsIDHistory As String = "sIDHistory"
	''' <summary>
	''' These two are dotted program identifiers for creating objects by name, not member names.
	''' </summary>
	Friend strFrMethodClonePrincipal As String = "DSUtils.ClonePrincipal"
	Friend strFrMethodShell As String = "WScript.Shell"

	Friend strFrMethodWin32Shutdown As String = "Win32Shutdown"
	''' <summary>
	''' This is the resource key form that Windows Forms designer files use for a form's icon.
	''' </summary>
	Friend strFrMethodThisIcon As String = "$this.Icon"
	''' <summary>
	''' String.Format(strFrMethodFormat, "member", 0, 1499) gives "member;Range=0-1499".
	''' </summary>
	Friend strFrMethodFormat As String = "{0};Range={1}-{2}"

End Module
