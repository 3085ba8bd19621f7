''' <summary> 
''' Symbols and Characters
''' </summary>
Friend Module SymbolsCharacter
    ''' <summary>
    ''' Every entry in this module is a Friend field, not a Const, so any code in the assembly can
    ''' reassign it and every later reader sees the new value. The initial values are set when the
    ''' module's shared fields are first initialized, in declaration order.
    ''' </summary>
    Friend strFrCharDot As String = "."
    Friend strFrCharComma As String = ","
    Friend strFrCharBackSlash As String = "\"
    Friend strFrCharEquals As String = "="
    Friend strFrCharArrow As String = ">"
    Friend strFrCharh As String = "h"
    Friend strFrCharSemiColon As String = ";"
    Friend strFrCharDoublePoint As String = ":"
    Friend strFrCharSlash As String = "/"
    Friend strFrCharp As String = "p"
    Friend strFrCharStripe As String = "-"
    Friend strFrCharDollar As String = "$"
    Friend strFrCharu As String = "u"
    Friend strFrCharApostrophe As String = "'"
    Friend strFrCharHaak As String = "("
    Friend strFrCharOnHaak As String = ")"
    Friend strFrCharAdd As String = "@"
    Friend strFrCharBracket As String = "["
    Friend strFrCharg As String = "g"
    Friend strFrCharUnbracket As String = "]"
    Friend strFrCharPlus As String = "+"
    Friend strFrCharStar As String = "*"
    Friend strFrChara As String = "a"
    Friend strFrCharQuestion As String = "?"
    Friend strFrCharPole As String = "|"
    Friend strFrCharUnPoint As String = "<"
    Friend strFrCharUnderscore As String = "_"
    Friend strFrCharSpace As String = " "
    Friend strFrCharPercentage As String = "%"
    Friend strFrCharAccolade As String = "{"
    Friend strFrChars As String = "s"
    Friend strFrCharUnaccolade As String = "}"
    ''' <summary>
    ''' strFrCharNull holds the digit zero, the same text as strFrCharZero below, so comparing
    ''' against either gives the same result. It is neither an empty string nor a null character.
    ''' </summary>
    Friend strFrCharNull As String = "0"
    Friend strFrCharb As String = "b"
    Friend strFrCharExclamationMark As String = "!"
    ''' <summary>
    ''' Three dots held as one three-character string, so a Length check on it gives 3, not 1.
    ''' </summary>
    Friend strFrChartriplepoint As String = "..."
    ''' <summary>
    ''' vbTab makes this a single tab character, unlike the printable symbols above it.
    ''' </summary>
    Friend strFrCharTab As String = vbTab
    ''' <summary>
    ''' Both coordinate prefixes end with a space, so appending a number directly gives text such as
    ''' "X: 120" with no extra separator.
    ''' </summary>
    Friend strFrCharXDPSpace As String = "X: "
    Friend strFrCharYDPSpace As String = "Y: "
    Friend strFrCharZero As String = "0"
    Friend strFrCharOne As String = "1"
    Friend strFrCharTwo As String = "2"
    Friend strFrCharThree As String = "3"
    Friend strFrCharFour As String = "4"
    Friend strFrCharFive As String = "5"
    Friend strFrCharSix As String = "6"
    Friend strFrCharSeven As String = "7"
    Friend strFrCharEight As String = "8"
    Friend strFrCharNine As String = "9"
    ''' <summary>
    ''' Unlike the single-digit entries above, this value is two characters long, so code that
    ''' treats each of these values as one character must handle it apart.
    ''' </summary>
    Friend strFrCharTen As String = "10"
End Module

''' <summary> 
''' Start up messages
''' </summary>
Friend Module StartUpMessages
    ''' <summary>
    ''' Both values start with a space, so they can follow another word directly. strFrStarting also
    ''' ends with a space, so "Tool" &amp; strFrStarting &amp; "now" gives "Tool Starting now".
    ''' </summary>
    Friend strFrInformation As String = " Information"
    Friend strFrStarting As String = " Starting "
    ''' <summary>
    ''' The three Gathering messages end with "..." inside the literal itself, the same text as
    ''' strFrChartriplepoint, so appending that again would double the dots.
    ''' </summary>
    Friend strFrGatheringUserandComputerinformation As String = "Gathering User and Computer information..."
    Friend strFrGatheringUserandComputerLDAPinformation As String = "Gathering LDAP information..."
    Friend strFrGatheringUserandComputerADinformation As String = "Gathering User and Computer AD information..."
    Friend strFrGatheringForestandDomaininformation As String = "Gathering Forest and Domain information..."
    Friend strFrGatheringLicenseinformation As String = "Gathering License information..."
    ''' <summary>
    ''' Each "did not initialize successfully" message is a complete, punctuated sentence or set of
    ''' sentences, so it can be shown as is without adding a full stop.
    ''' </summary>
    Friend strFrStartUpApplicationNoWifi As String = "The tool did not initialize successfully! No enabled and functioning WiFi adapter was found. This tool needs WiFi to determine which channel your WiFi access point should use."
    Friend strFrStartUpApplicationUserisunknown As String = "The tool did not initialize successfully! The User Name of the tool user could not be established."
    Friend strFrStartUpApplicationComputerisunknown As String = "The tool did not initialize successfully! The Computer Name of the tool computer could not be established."
    Friend strFrStartUpAComputerDomainNamecouldnotbeestablished As String = "The tool did not initialize successfully! A Computer Domain Name could not be established."
    Friend strFrStartUpAUserDomainNamecouldnotbeestablished As String = "The tool did not initialize successfully! A User Domain Name could not be established."
    Friend strFrStartUpnotbefullyinitialized As String = "The tool could not be fully initialized!"
    Friend strFrStartUpComputerisnotamemberofaWindowsDomain As String = "The tool did not initialize successfully! Your Computer is not member of a Windows Domain."
    Friend strFrStartUpNoActiveDirectorycouldbecontacted As String = "The tool did not initialize successfully! Your Active Directory could not be contacted."
    Friend strFrStartUpApplicationOnlyAsService As String = "This file can only be started as a service!"
    Friend strFrStartUpceunderaComputerLocalaccount As String = "The tool did not initialize successfully! You are running the tool under a Computer Local account, so your Active Directory cannot be contacted. Please restart the tool via 'Run As' with the credentials of an Active Directory user."
    Friend strFrStartUpDotNetsecuritypolicy As String = "The tool could not be initialized! Your DotNet security policy prevents this tool from being run from a network drive! Copy the executable to a local drive and run it from there, or adjust your DotNet security policy."
    ''' <summary>
    ''' The two prefixes differ only in case. An ordinal comparison or String.Replace treats "dc="
    ''' and "DC=" as different, so matching a distinguished name that way needs both to catch either
    ''' spelling.
    ''' </summary>
    Friend strFrStartDCisSmall As String = "dc="
    Friend strFrStartDCisLarge As String = "DC="
    Friend strFrStartUppartitionsConfiguration As String = "/CN=Partitions,CN=Configuration,"
    Friend strFrStartUpLDAPpartitionsConfiguration As String = "LDAP://CN=Partitions,CN=Configuration,"
    ''' <summary>
    ''' Together with strFrStartUpOnhaak this wraps a value into an LDAP search filter:
    ''' "(sAMAccountName=" &amp; "svc01" &amp; ")" gives "(sAMAccountName=svc01)". The value is
    ''' inserted as given, so a "*" in it acts as a wildcard in the resulting filter.
    ''' </summary>
    Friend strFrStartUpHaakSamaccountsame As String = "(sAMAccountName="
    Friend strFrStartUpOnhaak As String = ")"
    ''' <summary>
    ''' The bare attribute name, without the "(" and "=" of the filter form above.
    ''' </summary>
    Friend strFrStartUpSamaccountname As String = "sAMAccountName"
    ''' <summary>
    ''' Closed with the same ")" from strFrStartUpOnhaak, giving a filter such as "(CN=Server01)".
    ''' </summary>
    Friend strFrStartUpHaakCN As String = "(CN="
    Friend strFrStartUpCN As String = "CN"
    ''' <summary>
    ''' Ends with ": ", so the exception text can follow directly.
    ''' </summary>
    Friend strFrStartErrorMessage As String = "Error message: "
    ''' <summary>
    ''' These status words contain no spaces, and strFrStartMiscStartupFailed ends with an
    ''' underscore. So "StartupFailed_" &amp; strFrStartNoContact gives the single token
    ''' "StartupFailed_NoContact".
    ''' </summary>
    Friend strFrStartHomeEdition As String = "HomeEdition"
    Friend strFrStartStandAlone As String = "StandAlone"
    Friend strFrStartNoContact As String = "NoContact"
    Friend strFrStartMiscError As String = "MiscError"
    Friend strFrStartMiscStartupFailed As String = "StartupFailed_"
    Friend strFrStartMiscAddAducAdminDotCom As String = "@tooladmin.example"
End Module

''' <summary> 
''' System messages
''' </summary>
Friend Module SystemMessages
    ''' <summary>
    ''' Most entries here are lowercase fragments of system error text, so they match a lowercased
    ''' copy of a message with Contains. The FileIOPermission and Desktop Link entries carry
    ''' capitals and match only text with the same casing.
    ''' </summary>
    Friend strFrSystemMessageRPCserverisunavailable As String = "rpc server is unavailable"
    ''' <summary>
    ''' The text stops at "mscorlib", with no closing quote or anything after it, so a Contains
    ''' check matches whatever follows in the full message.
    ''' </summary>
    Friend strFrSystemMessageFileIOPermission As String = "Request for the permission of type 'System.Security.Permissions.FileIOPermission, mscorlib"
    Friend strFrSystemMessageaccessisdenied As String = "access is denied"
    ''' <summary>
    ''' Held verbatim, including the parentheses and the hexadecimal code text, so only messages
    ''' carrying exactly that text match.
    ''' </summary>
    Friend strFrSystemMessageaUnknownError As String = "unknown error (0x80005000)"
    Friend strFrSystemUsercredentialscannotbeusedforlocalconnections As String = "user credentials cannot be used for local connections"
    Friend strFrSystemMessagetherequestedoperationdidnotsatisfy As String = "the requested operation did not satisfy one or more constraints associated with the class of the object"
    Friend strFrSystemMessageaccessdenied As String = "access denied"
    Friend strFrSystemMessageaccessto As String = "access to"
    Friend strFrSystemMessageaPortConflict As String = "only one usage of each socket address (protocol/network address/port) is normally permitted"
    ''' <summary>
    ''' "access to the path" and "is denied" are separate fragments. A message with a path between
    ''' them contains both but not their concatenation, so each must be checked on its own.
    ''' </summary>
    Friend strFrSystemMessageaccesstothepath As String = "access to the path"
    Friend strFrSystemMessageisdenied As String = "is denied"
    Friend strFrSystemMessageunauthorizedoperation As String = "unauthorized operation"
    Friend strFrSystemMessagenoprintersareintsalled As String = "no printers are installed"
    Friend strFrSystemMessageaconstraintviolationoccurred As String = "a constraint violation occurred"
    Friend strFrSystemMessagecannotopenlog As String = "cannot open log"
    Friend strFrSystemMessagerequestedregistryaccessisnotallowed As String = "requested registry access is not allowed"
    Friend strFrSystemMessagetheserverisunwillingtoprocesstherequest As String = "the server is unwilling to process the request"
    Friend strFrSystemMessagetheeventlogfileisfull As String = "the event log file is full"
    Friend strFrSystemMessagecannotperformthisoperationonbuiltinaccounts As String = "cannot perform this operation on built-in accounts"
    Friend strFrSystemMessagetheserverisnotoperational As String = "the server is not operational"
    Friend strFrSystemMessagethereisnosuchobject As String = "there is no such object"
    ''' <summary>
    ''' The trailing full stop is part of the value, so a message without a stop at that point does
    ''' not contain this fragment. The same holds for the same-type entry further down.
    ''' </summary>
    Friend strFrSystemMessagethreadwasbeingaborted As String = "thread was being aborted."
    Friend strFrSystemMessagethreadwasinterruptedfromawaitingstate As String = "thread was interrupted from a waiting state"
    Friend strFrSystemMessageConnectiontargetmachineactivelyrefusedit As String = "no connection could be made because the target machine actively refused it"
    Friend strFrSystemMessagetheprocesscannotaccess As String = "the process cannot access"
    Friend strFrSystemMessageitisbeingusedbyanotherprocess As String = "it is being used by another process"
    Friend strFrSystemMessagedoesnotmeetthepasswordpolicyrequirements As String = "the password does not meet the password policy requirements"
    Friend strFrSystemMessageexceptionhasbeenthrown As String = "exception has been thrown by the target of an invocation"
    Friend strFrSystemMessagenetworkpathwasnotfound As String = "the network path was not found"
    Friend strFrSystemMessageoperationrequiresthatdestinationdomainauditing As String = "the operation requires that destination domain auditing be enabled"
    Friend strFrSystemMessagespecifiedlocalgroupdoesnotexist As String = "the specified local group does not exist"
    Friend strFrSystemMessagecannotcreateactivexcomponent As String = "cannot create activex component"
    ''' <summary>
    ''' Only the digits given here are matched, with no "0x" prefix.
    ''' </summary>
    Friend strFrSystemMessagefailedduetothefollowingerror As String = "failed due to the following error: 80040154"
    Friend strFrSystemMessagesourceanddestinationobjectmustbe As String = "the source and destination object must be of the same type."
    Friend strFrSystemMessageallerhasinsufficientaccessrights As String = "the caller has insufficient access rights to perform the operation"
    Friend strFrSystemMessageDesktopLinktostartRemoteControlSession As String = "Desktop Link to start Remote Control Session"
    ''' <summary>
    ''' Both French fragments contain accented letters. The source file's encoding must keep "è" and
    ''' "é" intact, or these values never match a localized message. Lowercasing keeps accents, so a
    ''' lowercased French message still contains them.
    ''' </summary>
    Friend strFrSystemMessageaccesgeneralrefuse As String = "accès général refusé"
    Friend strFrSystemMessageaccessrefuse As String = "accès refusé"
End Module

''' <summary> 
''' OS Types
''' </summary>
Friend Module OsTypes
    ''' <summary>
    ''' Display labels only. Windows 95 is the single entry without a Home or Professional variant,
    ''' and the list ends with two catch-all labels.
    ''' </summary>
    Friend strFrWindows95 As String = "Windows 95"
    Friend strFrWindowsXPhome As String = "Windows XP Home"
    Friend strFrWindowsXPprofessional As String = "Windows XP Professional"
    Friend strFrWindowsVistahome As String = "Windows Vista Home"
    Friend strFrWindowsVistaprofessional As String = "Windows Vista Professional"
    Friend strFrWindows7home As String = "Windows 7 Home"
    Friend strFrWindows7professional As String = "Windows 7 Professional"
    Friend strFrWindows8home As String = "Windows 8 Home"
    Friend strFrWindows8professional As String = "Windows 8 Professional"
    Friend strFrWindows10home As String = "Windows 10 Home"
    Friend strFrWindows10professional As String = "Windows 10 Professional"
    Friend strFrWindowsOther As String = "Windows Other"
    Friend strFrOtherNotWindows As String = "Other Not Windows"
End Module

''' <summary> 
''' WLAN Strings
''' </summary>
Friend Module WLANstrings
    ''' <summary>
    ''' "Any" appears both as a network type and as strFrRadioTypeAny, and "None" as both an
    ''' authentication and an encryption label. A label on its own therefore does not show which
    ''' category it came from.
    ''' </summary>
    Friend strFrNetworktypeAny As String = "Any"
    Friend strFrNetworktypeInfrastructure As String = "Infrastructure"
    Friend strFrNetworktypeIndependent As String = "Independent"

    Friend strFrAuthenticationOpen As String = "Open"
    Friend strFrAuthenticationNone As String = "None"
    Friend strFrAuthenticationWPAEnterprise As String = "WPA-Enterprise"
    Friend strFrAuthenticationWPAPersonal As String = "WPA-Personal"
    Friend strFrAuthenticationWPA2Enterprise As String = "WPA2-Enterprise"
    Friend strFrAuthenticationWPA2Personal As String = "WPA2-Personal"
    Friend strFrAuthenticationSharedKey As String = "Shared Key"
    ''' <summary>
    ''' The IHV labels repeat in the encryption block with identical text. The radio type versions
    ''' below use lowercase "start" and "end", so an ordinal comparison between the two sets fails.
    ''' </summary>
    Friend strFrAuthenticationIHVEND As String = "IHV END"
    Friend strFrAuthenticationIHVSTART As String = "IHV START"

    Friend strFrEncryptionCCMP As String = "CCMP"
    Friend strFrEncryptionIHVEND As String = "IHV END"
    Friend strFrEncryptionIHVSTART As String = "IHV START"
    Friend strFrEncryptionNone As String = "None"
    Friend strFrEncryptionRSNUSEGROUP As String = "RSN USE GROUP"
    Friend strFrEncryptionTKIP As String = "TKIP"
    Friend strFrEncryptionWEP As String = "WEP"
    ''' <summary>
    ''' WEP104 and WEP40 are distinct from the plain "WEP" label, but a Contains("WEP") check
    ''' matches all three.
    ''' </summary>
    Friend strFrEncryptionWEP104 As String = "WEP104"
    Friend strFrEncryptionWEP40 As String = "WEP40"
    Friend strFrEncryptionWPAUSEGROUP As String = "WPA USE GROUP"

    Friend strFrRadioTypeUnknown As String = "Unknown"
    Friend strFrRadioTypeAny As String = "Any"
    ''' <summary>
    ''' "802.11a" is also a prefix of "802.11ac", so only an equality comparison tells those two
    ''' apart; StartsWith("802.11a") matches both.
    ''' </summary>
    Friend strFrRadioType80211a As String = "802.11a"
    Friend strFrRadioType80211g As String = "802.11g"
    Friend strFrRadioType80211n As String = "802.11n"
    Friend strFrRadioType80211ac As String = "802.11ac"
    Friend strFrRadioTypeDSSS As String = "DSSS"
    Friend strFrRadioTypeFHSS As String = "FHSS"
    Friend strFrRadioTypeHRDSSS As String = "HRDSSS"
    Friend strFrRadioTypeIHVstart As String = "IHV start"
    Friend strFrRadioTypeIHVend As String = "IHV end"
    Friend strFrRadioTypeInfrared As String = "Infrared"
End Module

''' <summary> 
''' System constants
''' </summary>
Friend Module SystemConstants
    ''' <summary>
    ''' Public Const inside a Friend module is visible only within this assembly, and each constant
    ''' is inlined as a literal wherever it is used. SM_CXSCREEN and SM_CYSCREEN are the
    ''' GetSystemMetrics indexes for the primary screen's width and height in pixels.
    ''' </summary>
    Public Const SM_CXSCREEN As Integer = 0
    Public Const SM_CYSCREEN As Integer = 1
    ''' <summary>
    ''' SWP_SHOWWINDOW is &amp;H40. SetWindowPos flags combine with Or.
    ''' </summary>
    Public Const SWP_SHOWWINDOW As Integer = 64

    ' Flags.
    Public Const WLAN_AVAILABLE_NETWORK_INCLUDE_ALL_ADHOC_PROFILES As UInteger = &H1
    ''' <summary>
    ''' The two flags occupy separate bits, so Or-ing both gives 3 and includes ad hoc and hidden
    ''' manual profiles together.
    ''' </summary>
    Public Const WLAN_AVAILABLE_NETWORK_INCLUDE_ALL_MANUAL_HIDDEN_PROFILES As UInteger = &H2

    'TreeView Messages ------------------------------
    Public Const TV_FIRST As Integer = &H1100
    ''' <summary>
    ''' Message ids are offsets from TV_FIRST (&amp;H1100): SETIMAGELIST is &amp;H1109, GETITEM
    ''' &amp;H110C, SETITEM &amp;H110D and HITTEST &amp;H1111.
    ''' </summary>
    Public Const TVM_SETIMAGELIST As Integer = TV_FIRST + 9
    Public Const TVM_GETITEM As Integer = TV_FIRST + 12
    Public Const TVM_SETITEM As Integer = TV_FIRST + 13
    Public Const TVM_HITTEST As Integer = TV_FIRST + 17
    ''' <summary>
    ''' Sent with TVM_SETIMAGELIST, TVSIL_STATE (2) selects the state image list rather than the
    ''' normal one.
    ''' </summary>
    Public Const TVSIL_STATE As Integer = 2
    Public Const TVIF_STATE As Integer = 8
    Public Const TVIF_HANDLE As Integer = &H10
    ''' <summary>
    ''' The state image index lives in bits 12 to 15 of an item's state. Index 2 is written as 2
    ''' &lt;&lt; 12 = &amp;H2000 with TVIS_STATEIMAGEMASK as the state mask, and read back as (state
    ''' And &amp;HF000) &gt;&gt; 12. TVIF_STATE and TVIF_HANDLE must both be set in the item mask
    ''' for the handle and state fields to be used.
    ''' </summary>
    Public Const TVIS_STATEIMAGEMASK As Integer = &HF000
    ''' <summary>
    ''' TVHT_ONITEMSTATEICON is one bit of the hit-test flags filled by TVM_HITTEST. Test it with
    ''' And, because other bits can be set alongside it.
    ''' </summary>
    Public Const TVHT_ONITEMSTATEICON As Integer = &H40

    ''' <summary>
    ''' These Integer values equal the Long *_PRIORITY_CLASS constants further down. For example,
    ''' Low and IDLE_PRIORITY_CLASS are both &amp;H40, so the two sets are interchangeable once
    ''' converted to a parameter's type.
    ''' </summary>
    Public Const Normal As Integer = &H20     ' The process has priority class Normal.
    Public Const Low As Integer = &H40        ' The process has priority class Idle.
    Public Const High As Integer = &H80       ' The process has priority class High.
    Public Const Realtime As Integer = &H100  ' The process has priority class RealTime.
    Public Const BelowNormal As Integer = &H4000  ' The process has priority class BelowNormal.
    Public Const AboveNormal As Integer = &H8000  ' The process has priority class AboveNormal.


    ''' <summary>
    ''' SE_DACL_PRESENT is one bit of a security descriptor's control flags, tested with And.
    ''' </summary>
    Public Const SE_DACL_PRESENT As Integer = &H4


    Public Const ADS_GROUP_TYPE_GLOBAL_GROUP As Integer = 2
    Public Const ADS_GROUP_TYPE_LOCAL_GROUP As Integer = 4
    Public Const ADS_GROUP_TYPE_UNIVERSAL_GROUP As Integer = 8
    ''' <summary>
    ''' &amp;H80000000 is an Integer literal with only the sign bit set, which is -2147483648. A
    ''' global security group is therefore 2 Or &amp;H80000000 = &amp;H80000002, or -2147483646 as a
    ''' signed value.
    ''' </summary>
    Public Const ADS_GROUP_TYPE_SECURITY_ENABLED As Integer = &H80000000

    ''' <summary>
    ''' Account control flags are bits combined with Or: a normal account that needs no password is
    ''' 512 Or 32 = 544.
    ''' </summary>
    Public Const ADS_UF_PASSWD_NOTREQD As Integer = 32
    Public Const ADS_UF_NORMAL_ACCOUNT As Integer = 512

    ''' <summary>
    ''' These are the PutEx control codes. 3 appends values to a multi-valued attribute, and 4
    ''' removes only the listed values, keeping the rest.
    ''' </summary>
    Public Const ADS_PROPERTY_DELETE As Integer = 4
    Public Const ADS_PROPERTY_APPEND As Integer = 3

    ''' <summary>
    ''' The READ, WRITE and EXECUTE standard rights all equal READ_CONTROL (&amp;H20000), so they
    ''' cannot be told apart once combined. STANDARD_RIGHTS_ALL (&amp;H1F0000) is REQUIRED
    ''' (&amp;HF0000) plus the &amp;H100000 bit.
    ''' </summary>
    Public Const READ_CONTROL As Integer = (&H20000)
    Public Const STANDARD_RIGHTS_REQUIRED As Integer = (&HF0000)
    Public Const STANDARD_RIGHTS_READ As Integer = READ_CONTROL
    Public Const STANDARD_RIGHTS_WRITE As Integer = READ_CONTROL
    Public Const STANDARD_RIGHTS_EXECUTE As Integer = READ_CONTROL
    Public Const STANDARD_RIGHTS_ALL As Integer = &H1F0000
    Public Const SPECIFIC_RIGHTS_ALL As Integer = &HFFFF

    ''' <summary>
    ''' The token rights are single bits from &amp;H1 to &amp;H100, which together make &amp;H1FF.
    ''' </summary>
    Public Const TOKEN_ASSIGN_PRIMARY As Integer = (&H1)
    Public Const TOKEN_DUPLICATE As Integer = (&H2)
    Public Const TOKEN_IMPERSONATE As Integer = (&H4)
    Public Const TOKEN_QUERY As Integer = (&H8)
    Public Const TOKEN_QUERY_SOURCE As Integer = (&H10)
    Public Const TOKEN_ADJUST_PRIVILEGES As Integer = (&H20)
    Public Const TOKEN_ADJUST_GROUPS As Integer = (&H40)
    Public Const TOKEN_ADJUST_DEFAULT As Integer = (&H80)
    Public Const TOKEN_ADJUST_SESSIONID As Integer = (&H100)
    ''' <summary>
    ''' Traced: &amp;HF0000 Or &amp;H1FF = &amp;HF01FF, which is 983551. A new token right bit is
    ''' included only if it is added to this expression too.
    ''' </summary>
    Public Const TOKEN_ALL_ACCESS As Integer = (STANDARD_RIGHTS_REQUIRED) Or (TOKEN_ASSIGN_PRIMARY) Or (TOKEN_DUPLICATE) Or (TOKEN_IMPERSONATE) Or (TOKEN_QUERY) Or (TOKEN_QUERY_SOURCE) Or (TOKEN_ADJUST_PRIVILEGES) Or (TOKEN_ADJUST_GROUPS) Or (TOKEN_ADJUST_DEFAULT) Or (TOKEN_ADJUST_SESSIONID)

    ''' <summary>
    ''' SE_PRIVILEGE_ENABLED goes in a privilege's Attributes field when adjusting a token; 0 there
    ''' disables the privilege.
    ''' </summary>
    Public Const SE_PRIVILEGE_ENABLED As Integer = &H2

    ''' <summary>
    ''' As an Integer this literal has the sign bit set and equals -2147483645.
    ''' </summary>
    Public Const HKEY_USERS As Integer = &H80000003
    Public Const ERROR_CONTROL As Integer = &H0
    ''' <summary>
    ''' OWN_PROCESS Or INTERACTIVE_PROCESS gives 272, both service-type bits together.
    ''' </summary>
    Public Const OWN_PROCESS As Integer = 16
    Public Const INTERACTIVE_PROCESS As Integer = 256
    ''' <summary>
    ''' ANYSIZE_ARRAY is the declared length 1 of variable-length arrays in Win32 structures. The
    ''' real element count comes from the structure's count field, so marshaling a fixed one-element
    ''' array reads only the first entry.
    ''' </summary>
    Public Const ANYSIZE_ARRAY As Integer = 1
    Public Const MAXIMUM_ALLOWED As Integer = &H2000000
    ''' <summary>
    ''' &amp;H0&amp; is a Long literal; its value 0 converts to UInt32 without loss.
    ''' </summary>
    Public Const STYPE_DISKTREE As UInt32 = &H0&
    Public Const SECURITY_DESCRIPTOR_REVISION As UInt32 = 1
    Public Const NO_INHERITANCE As UInt32 = 0
    ''' <summary>
    ''' ERROR_NONE_MAPPED (1332) is the Win32 error reported when an account name or SID cannot be
    ''' translated, found by reading the last Win32 error after a lookup call.
    ''' </summary>
    Public Const ERROR_NONE_MAPPED As UInt32 = 1332
    ' Process creation flags
    Public Const LOGON_WITH_PROFILE As Long = &H1
    ''' <summary>
    ''' The logon and creation flags here are Long (64-bit), while the Win32 parameters they feed
    ''' are 32-bit. All values fit, so they convert with CInt or CUInt without loss. Combined,
    ''' CREATE_NEW_CONSOLE Or CREATE_UNICODE_ENVIRONMENT is &amp;H410.
    ''' </summary>
    Public Const LOGON_NETCREDENTIALS_ONLY As Long = &H2
    Public Const CREATE_DEFAULT_ERROR_MODE As Long = &H4000000
    Public Const CREATE_NEW_CONSOLE As Long = &H10
    Public Const CREATE_NEW_PROCESS_GROUP As Long = &H200
    Public Const CREATE_SEPARATE_WOW_VDM As Long = &H800
    Public Const CREATE_SUSPENDED As Long = &H4
    Public Const CREATE_UNICODE_ENVIRONMENT As Long = &H400
    ' Process Priority Classes
    Public Const ABOVE_NORMAL_PRIORITY_CLASS As Long = &H8000
    ''' <summary>
    ''' Same numeric values as the Integer priority constants near the top of this module, typed
    ''' Long.
    ''' </summary>
    Public Const BELOW_NORMAL_PRIORITY_CLASS As Long = &H4000
    Public Const HIGH_PRIORITY_CLASS As Long = &H80
    Public Const IDLE_PRIORITY_CLASS As Long = &H40
    Public Const NORMAL_PRIORITY_CLASS As Long = &H20
    Public Const REALTIME_PRIORITY_CLASS As Long = &H100
    ' Process Return Values
    Public Const SLEEP_DELAY As Long = 100
    ''' <summary>
    ''' GetExitCodeProcess reports STILL_ACTIVE (259) while a process runs. A process that actually
    ''' exits with code 259 therefore looks still running to a loop polling for this value.
    ''' </summary>
    Public Const STATUS_PENDING As Long = &H103&
    Public Const STILL_ACTIVE As Long = STATUS_PENDING
    Public Const API_TRUE As Long = 1
    ''' <summary>
    ''' API_FALSE, API_NULL and API_FAILURE are all 0, so a zero return matches all three names.
    ''' API_TRUE is only 1, while a Win32 BOOL success can be any nonzero value, so an equality test
    ''' against API_TRUE misses some successes.
    ''' </summary>
    Public Const API_FALSE As Long = 0
    Public Const API_NULL As Long = 0
    Public Const API_FAILURE As Long = 0
    ''' <summary>
    ''' The wShowWindow value in STARTUPINFO, such as SW_HIDE (0) or SW_SHOW (5), is honored only
    ''' when STARTF_USESHOWWINDOW is set in dwFlags.
    ''' </summary>
    Public Const STARTF_USESHOWWINDOW As Long = &H1
    Public Const SW_HIDE As Long = 0
    Public Const SW_SHOW As Long = 5

    'KeyEvent Messages ------------------------------
    Public Const KEYEVENTF_EXTENDEDKEY As Integer = 1
    ''' <summary>
    ''' For keybd_event, a release uses KEYEVENTF_KEYUP (2), and an extended key such as Insert is
    ''' released with 1 Or 2 = 3. A press sent without its matching release leaves the key down.
    ''' </summary>
    Public Const KEYEVENTF_KEYUP As Integer = 2
    Public Const VK_CONTROL As Byte = &H11
    Public Const VK_LWIN As Byte = &H5B
    Public Const VK_SHIFT As Byte = &H10
    Public Const VK_ALT As Byte = &H12
    ''' <summary>
    ''' NumLock, Scroll Lock and Caps Lock flip on each press-and-release pair. Setting a definite
    ''' state therefore needs the current state read first.
    ''' </summary>
    Public Const VK_NUMLOCK As Byte = &H90
    Public Const vk_Scroll As Byte = &H91
    Public Const vk_Capital As Byte = &H14
    Public Const vk_Ins As Byte = &H2D
    ''' <summary>
    ''' INPUT_KEYBOARD (1) is the type tag of an INPUT record for SendInput. It is declared as Byte
    ''' here and widens when assigned to the record's 32-bit type field.
    ''' </summary>
    Public Const INPUT_KEYBOARD As Byte = 1

    'Exchange Backends
    Public Const MetaAllRecipientTypes As Integer = -1
    ''' <summary>
    ''' The recipient flags are distinct powers of two (1, 2, 4, 8, 16), so they combine with Or;
    ''' user plus group is 24. MetaAllRecipientTypes is -1, all bits set, so And with it keeps every
    ''' flag.
    ''' </summary>
    Public Const MetaMailbox As Integer = 1
    Public Const MetaUser As Integer = 16
    Public Const MetaResource As Integer = 2
    Public Const MetaContact As Integer = 4
    Public Const MetaGroup As Integer = 8

    'Mouse messages ------------------------------
    Public Const MOUSEEVENTF_MOVE As Integer = 1
    ''' <summary>
    ''' Button flags come in down/up pairs. A click is LEFTDOWN followed by LEFTUP, or 2 Or 4 = 6 in
    ''' one call.
    ''' </summary>
    Public Const MOUSEEVENTF_LEFTDOWN As Integer = 2
    Public Const MOUSEEVENTF_LEFTUP As Integer = 4
    Public Const MOUSEEVENTF_RIGHTDOWN As Integer = 8
    Public Const MOUSEEVENTF_RIGHTUP As Integer = 16
    ''' <summary>
    ''' With MOUSEEVENTF_ABSOLUTE, coordinates are normalized to 0..65535 across the primary screen.
    ''' Pixel x = 960 on a 1920-wide screen becomes 960 * 65535 / 1920, about 32767. Without the
    ''' flag, movement is relative.
    ''' </summary>
    Public Const MOUSEEVENTF_ABSOLUTE As Integer = 32768
    ''' <summary>
    ''' For MOUSEEVENTF_WHEEL, the data argument is the wheel movement, in multiples of 120 per
    ''' notch, positive away from the user.
    ''' </summary>
    Public Const MOUSEEVENTF_WHEEL As Integer = 2048

    ''' <summary>
    ''' A low-level hook procedure acts only when its code equals HC_ACTION (0). For negative codes
    ''' it must pass the call straight to CallNextHookEx.
    ''' </summary>
    Public Const HC_ACTION As Integer = 0
    Public Const WH_MOUSE_LL As Integer = 14   'Not available in Win98, ME
    ''' <summary>
    ''' The mouse messages run contiguously from 512 (&amp;H200) to 522 (&amp;H20A), so a range
    ''' check from WM_MOUSEMOVE to WM_MOUSEWHEEL covers all of them.
    ''' </summary>
    Public Const WM_MOUSEMOVE As Integer = 512
    Public Const WM_LBUTTONDOWN As Integer = 513
    Public Const WM_LBUTTONUP As Integer = 514
    Public Const WM_LBUTTONDBLCLK As Integer = 515
    Public Const WM_RBUTTONDOWN As Integer = 516
    Public Const WM_RBUTTONUP As Integer = 517
    Public Const WM_RBUTTONDBLCLK As Integer = 518
    Public Const WM_MBUTTONDOWN As Integer = 519
    Public Const WM_MBUTTONUP As Integer = 520
    Public Const WM_MBUTTONDBLCLK As Integer = 521
    Public Const WM_MOUSEWHEEL As Integer = 522

    ''' <summary>
    ''' Handling WM_ERASEBKGND without passing it on skips the default background erase before
    ''' painting.
    ''' </summary>
    Public Const WM_ERASEBKGND As Integer = 20

    ' Keyboard events ------------------------------
    Public Const WH_KEYBOARD_LL As Integer = 13

    ''' <summary>
    ''' A low-level keyboard hook receives WM_SYSKEYDOWN (260) instead of WM_KEYDOWN (256) when Alt
    ''' is held, so a key-press handler must check both. The same applies to WM_KEYUP and
    ''' WM_SYSKEYUP.
    ''' </summary>
    Public Const WM_KEYDOWN As Integer = 256
    Public Const WM_KEYUP As Integer = 257
    Public Const WM_SYSKEYDOWN As Integer = 260
    Public Const WM_SYSKEYUP As Integer = 261

    ''' <summary>
    ''' These mouse_event bits share numbers with unrelated constants here, such as Normal and Low,
    ''' so the type of the constant alone does not show which API a value belongs to.
    ''' </summary>
    Public Const MOUSEEVENTF_MIDDLEDOWN As Integer = &H20
    Public Const MOUSEEVENTF_MIDDLEUP As Integer = &H40
End Module

''' <summary> 
''' Active Directory Value Strings
''' </summary>
Friend Module AdValueStrings
    ''' <summary>
    ''' These two match the text Boolean.ToString returns, so a Boolean converted to a string
    ''' compares equal with an ordinal check.
    ''' </summary>
    Friend strFrTrue As String = "True"
    Friend strFrFalse As String = "False"
    Friend strFrNativeMode As String = "Native Mode (no NT4 server present)"
    Friend strFrMixedMode As String = "Mixed Mode (one or more NT4 servers could be present)"
    Friend strFr2000 As String = "2000"
    ''' <summary>
    ''' "Unknown" and "None" here share text with the WLAN labels, while ObjectTypes uses lowercase
    ''' "unknown", so an ordinal comparison between those fails.
    ''' </summary>
    Friend strFrUnknown As String = "Unknown"
    Friend strFrNone As String = "None"
    Friend strFrNever As String = "Never"
    Friend strFrNotEvaluated As String = "Not Evaluated"
End Module

''' <summary> 
''' System Fonts
''' </summary>
Friend Module SystemFonts
    ''' <summary>
    ''' Creating a Font with a family that is not installed does not throw; GDI+ substitutes another
    ''' family.
    ''' </summary>
    Friend strFrFontSansSerif As String = "Microsoft Sans Serif"
End Module

''' <summary>
''' Object type values are lowercase except addressBookContainer, msDS-PasswordSettingsContainer,
''' msImagingPSPs, ConnectionRed and ConnectionGreen. Ordinal comparison of a lowercased class name
''' against those five never matches.
''' </summary>
Friend Module ObjectTypes
    Friend strFrObjTypePerson As String = "person"
    ''' <summary>
    ''' Many of these values are also base names of image keys in ImageKeys, so appending
    ''' strFrImgKeyDotGif gives the key: "user" &amp; ".gif" = "user.gif", the value of
    ''' strFrImgKeyuser. The same holds for group, computer, container, domaindns and
    ''' organizationalunit, among others.
    ''' </summary>
    Friend strFrObjTypeUser As String = "user"
    Friend strFrObjTypeGroup As String = "group"
    Friend strFrObjTypeComputer As String = "computer"
    ''' <summary>
    ''' The value is "install", which differs from the member name; comparisons go by the value.
    ''' </summary>
    Friend strFrObjTypeLicense As String = "install"
    Friend strFrObjTypeContact As String = "contact"
    Friend strFrObjTypeOU As String = "organizationalunit"
    Friend strFrObjTypeForeignSecurityPrincipal As String = "foreignsecurityprincipal"
    Friend strFrObjTypeDynamicDistributionList As String = "msexchdynamicdistributionlist"
    ''' <summary>
    ''' VB identifiers are case-insensitive, so this member can be referenced as
    ''' strFrObjTypeMyForest or in any other casing.
    ''' </summary>
    Friend strfrobjTypeMyForest As String = "myforest"
    Friend strFrObjTypeDomainDns As String = "domaindns"
    Friend strFrObjTypeContainer As String = "container"
    Friend strFrObjTypePrintQueue As String = "printqueue"
    Friend strFrObjTypePublicFolder As String = "publicfolder"
    Friend strFrObjTypeRpcContainer As String = "rpccontainer"
    Friend strFrObjTypeSamServer As String = "samserver"
    Friend strFrObjTypeExchSystemObjectContainer As String = "msexchsystemobjectscontainer"
    Friend strFrObjTypeRidManager As String = "ridmanager"
    Friend strFrObjTypeDomainPolicy As String = "domainpolicy"
    Friend strFrObjTypeBuiltinDomain As String = "builtindomain"
    Friend strFrObjTypeLostAndFound As String = "lostandfound"
    Friend strFrObjTypeDfsConfiguration As String = "dfsconfiguration"
    Friend strFrObjTypeTrustedDomain As String = "trusteddomain"
    Friend strFrObjTypeInfrastructureUpdate As String = "infrastructureupdate"
    Friend strFrObjTypeClassStore As String = "classstore"
    Friend strFrObjTypenTFRSSettings As String = "ntfrssettings"
    Friend strFrObjTypefTDfs As String = "ftdfs"
    Friend strFrObjTypenTFRSReplicaSet As String = "ntfrsreplicaset"
    Friend strFrObjTypelinkTrackObjectMoveTable As String = "linktrackobjectmovetable"
    Friend strFrObjTypeipsecFilter As String = "ipsecfilter"
    Friend strFrObjTypeipsecNegotiationPolicy As String = "ipsecnegotiationpolicy"
    Friend strFrObjTypeipsecISAKMPPolicy As String = "ipsecisakmppolicy"
    Friend strFrObjTypeipsecNFA As String = "ipsecnfa"
    Friend strFrObjTypeipsecPolicy As String = "ipsecpolicy"
    Friend strFrObjTypegroupPolicyContainer As String = "grouppolicycontainer"
    Friend strFrObjTypenTFRSMember As String = "ntfrsmember"
    Friend strFrObjTypednsNode As String = "dnsnode"
    Friend strFrObjTypednsZone As String = "dnszone"
    Friend strFrObjTypenTDSConnection As String = "ntdsconnection"
    Friend strFrObjTypeLinkTrackVolumeTable As String = "linktrackvolumetable"
    Friend strFrObjTypeSecret As String = "secret"
    Friend strFrObjTypeFileLinkTracking As String = "filelinktracking"
    Friend strFrObjTypemsDSQuotaContainer As String = "msds-quotacontainer"
    Friend strFrObjTypeserviceConnectionPoint As String = "serviceconnectionpoint"
    Friend strFrObjTypeDFSRGlobalSettings As String = "msdfsr-globalsettings"
    Friend strFrObjTypeExchSystemMailbox As String = "msexchsystemmailbox"
    Friend strFrObjTypeExchadminGroup As String = "msexchadmingroup"
    Friend strFrObjTypeControlAccessRight As String = "controlaccessright"
    Friend strFrObjTypeAttributeSchema As String = "attributeschema"
    Friend strFrObjTypeClassSchema As String = "classschema"

    Friend strFrObjTypeFolder As String = "folder"
    Friend strFrObjTypeFile As String = "file"
    Friend strFrObjTypeSharedFolder As String = "sharedfolder"
    Friend strFrObjTypeDriveLetter As String = "driveletter"
    Friend strFrObjTypeUnknown As String = "unknown"

    ''' <summary>
    ''' WMI class names held in lowercase. WMI treats class names case-insensitively, so they work
    ''' in queries despite the casing.
    ''' </summary>
    Friend strFrObjTypeWin32_Service As String = "win32_service"
    Friend strFrObjTypeWin32_BaseService As String = "win32_baseservice"
    Friend strFrObjTypeWin32_QuickFixEngineering As String = "win32_quickfixengineering"
    Friend strFrObjTypeWin32_SystemDriver As String = "win32_systemdriver"
    Friend strFrObjTypeWin32_Process As String = "win32_process"

    Friend strFrObjTypeEvent As String = "event"
    Friend strFrObjTypeFilter As String = "filter"
    Friend strFrObjTypeRight As String = "right"
    Friend strFrObjTypeLocalUser As String = "localuser"
    Friend strFrObjTypeLocalGroup As String = "localgroup"
    Friend strFrObjTypeNew As String = "new"
    Friend strFrObjTypeExchangeServer As String = "msexchexchangeserver"
    Friend strFrObjTypeHomeMta As String = "mta"
    Friend strFrObjTypeMailboxStore As String = "msexchprivatemdb"
    Friend strFrObjTypeOutPutBox As String = "outputbox"
    Friend strFrObjTypeTestRunEntry As String = "testrunentry"
    Friend strFrObjTypeBook As String = "book"
    Friend strFrObjTypeHelp As String = "help"
    Friend strFrObjTypeTutorial As String = "tutorial"
    Friend strFrObjTypeFunction As String = "function"
    Friend strFrObjTypeExchOrganizationContainer As String = "msexchorganizationcontainer"
    Friend strFrObjTypeEmail As String = "email"
    Friend strFrObjTypeBulkItem As String = "bulkitem"
    Friend strFrObjTypeExchRecipientPolicy As String = "msexchrecipientpolicy"
    Friend strFrObjTypeObject As String = "object"
    Friend strFrObjTypeaddressBookContainer As String = "addressBookContainer"
    Friend strFrObjTypemstpminformationobjectscontainer As String = "mstpm-informationobjectscontainer"
    Friend strFrObjTypemsDSPasswordSettingsContainer As String = "msDS-PasswordSettingsContainer"
    Friend strFrObjTypemsImagingPSPs As String = "msImagingPSPs"

    Friend strFrObjTypeHistory As String = "history"
    Friend strFrObjTypeBlog As String = "blog"

    Friend strFrObjTypeConsoleData As String = "consoledata"
    Friend strFrObjTypeConnectionRed As String = "ConnectionRed"
    Friend strFrObjTypeConnectionGreen As String = "ConnectionGreen"

    Friend strFrObjTypeLogon As String = "logon"
    Friend strFrObjTypeDay As String = "day"
    Friend strFrObjTypeActiveSession As String = "session"
    Friend strFrObjTypeLockedSession As String = "locked"
    Friend strFrObjTypeReportDay As String = "reportday"
    Friend strFrObjTypeQuery As String = "query"

    ''' <summary>
    ''' Entries from world1 to map1 carry the digit 1 as part of the value, so matching needs it.
    ''' strFrObjTypeWebserver has no such suffix.
    ''' </summary>
    Friend strFrObjTypeWorld As String = "world1"
    Friend strFrObjTypeOrganization As String = "organization1"
    Friend strFrObjTypeCountry As String = "country1"
    Friend strFrObjTypeCity As String = "city1"
    Friend strFrObjTypeBuilding As String = "building1"
    Friend strFrObjTypeFloor As String = "floor1"
    Friend strFrObjTypeRoom As String = "room1"
    Friend strFrObjTypeWorkplace As String = "workplace1"
    Friend strFrObjTypeDesktop As String = "desktop1"
    Friend strFrObjTypeAccessPoint As String = "accesspoint1"
    Friend strFrObjTypeSnapshot As String = "snapshot1"
    Friend strFrObjTypeMap As String = "map1"
    Friend strFrObjTypeWebserver As String = "webserver"
End Module

''' <summary> 
''' Image Keys
''' </summary>
Friend Module ImageKeys
    ''' <summary>
    ''' strFrImgKeyDotGif must stay above the keys that use it, because module fields initialize in
    ''' declaration order. A field read before its initializer runs is Nothing, so "blog" &amp;
    ''' Nothing would silently give "blog" without the extension.
    ''' </summary>
    Friend strFrImgKeyDotGif As String = ".gif"
    Friend strFrImgKeyDotPng As String = ".png"
    ''' <summary>
    ''' These three keys carry no file extension, unlike the keys built below.
    ''' </summary>
    Friend strFrImgKeysevengray As String = "sevengray"
    Friend strFrImgKeygray As String = "gray"
    Friend strFrImgKeyProfile As String = "profile"

    Friend strFrImgBlog As String = "blog" & strFrImgKeyDotGif
    Friend strFrImgKeybookopen As String = "bookopen" & strFrImgKeyDotGif
    Friend strFrImgKeybook As String = "book" & strFrImgKeyDotGif
    Friend strFrImgKeyUnknown As String = "unknown" & strFrImgKeyDotGif
    Friend strFrImgKeyuser As String = "user" & strFrImgKeyDotGif
    Friend strFrImgKeylocaluser As String = "localuser" & strFrImgKeyDotGif
    Friend strFrImgKeycomputer As String = "computer" & strFrImgKeyDotGif
    Friend strFrImgKeydelobject As String = "delobject" & strFrImgKeyDotGif
    Friend strFrImgKeygroup As String = "group" & strFrImgKeyDotGif
    Friend strFrImgKeyForeignSecurityPrincipal As String = "foreignsecurityprincipal" & strFrImgKeyDotGif
    Friend strFrImgKeylocalgroup As String = "localgroup" & strFrImgKeyDotGif
    Friend strFrImgKeyfolder As String = "folder" & strFrImgKeyDotGif
    Friend strFrImgKeyopenfolder As String = "openfolder" & strFrImgKeyDotGif
    Friend strFrImgKeymovie As String = "movie" & strFrImgKeyDotGif
    Friend strFrImgKeycamera As String = "camera" & strFrImgKeyDotGif
    Friend strFrImgKeysharedfolder As String = "sharedfolder" & strFrImgKeyDotGif
    ''' <summary>
    ''' Checked and excluded images come in pairs sharing a prefix, so swapping "checked" for
    ''' "excluded" in a key gives its counterpart. For example, "ouchecked.gif" pairs with
    ''' "ouexcluded.gif".
    ''' </summary>
    Friend strFrImgKeyouchecked As String = "ouchecked" & strFrImgKeyDotGif
    Friend strFrImgKeycochecked As String = "cochecked" & strFrImgKeyDotGif
    Friend strFrImgKeydmchecked As String = "dmchecked" & strFrImgKeyDotGif
    Friend strFrImgKeyorganizationalunit As String = "organizationalunit" & strFrImgKeyDotGif
    Friend strFrImgKeycontainer As String = "container" & strFrImgKeyDotGif
    Friend strFrImgKeydomaindns As String = "domaindns" & strFrImgKeyDotGif
    Friend strFrImgKeyouexcluded As String = "ouexcluded" & strFrImgKeyDotGif
    Friend strFrImgKeycoexcluded As String = "coexcluded" & strFrImgKeyDotGif
    Friend strFrImgKeydmexcluded As String = "dmexcluded" & strFrImgKeyDotGif
    Friend strFrImgKeychecked As String = "checked" & strFrImgKeyDotGif
    Friend strFrImgKeydlchecked As String = "dlchecked" & strFrImgKeyDotGif
    Friend strFrImgKeyexcluded As String = "excluded" & strFrImgKeyDotGif
    Friend strFrImgKeydlexcluded As String = "dlexcluded" & strFrImgKeyDotGif
    Friend strFrImgKeydriveletter As String = "driveletter" & strFrImgKeyDotGif
    Friend strFrImgKeydisprintqueue As String = "disprintqueue" & strFrImgKeyDotGif
    Friend strFrImgKeyhelp As String = "help" & strFrImgKeyDotGif
    Friend strFrImgKeyhelpopen As String = "helpopen" & strFrImgKeyDotGif
    Friend strFrImgKeydiscomputer As String = "discomputer" & strFrImgKeyDotGif
    Friend strFrImgKeyPortScanGreen As String = "portscangreen" & strFrImgKeyDotGif
    Friend strFrImgKeyPortScanRed As String = "portscanred" & strFrImgKeyDotGif
    Friend strFrImgKeyPortOpen As String = "portopen" & strFrImgKeyDotGif
    Friend strFrImgKeyPortListening As String = "portlistening" & strFrImgKeyDotGif
    Friend strFrImgKeyPortBlocked As String = "portblocked" & strFrImgKeyDotGif
    Friend strFrImgKeyPortUnknown As String = "portunknown" & strFrImgKeyDotGif
    ''' <summary>
    ''' The three access point images differ only in the colour word before ".gif".
    ''' </summary>
    Friend strFrImgKeyAccessPointRed As String = "accesspointred" & strFrImgKeyDotGif
    Friend strFrImgKeyAccessPointGreen As String = "accesspointgreen" & strFrImgKeyDotGif
    Friend strFrImgKeyAccessPointOrange As String = "accesspointorange" & strFrImgKeyDotGif
End Module
