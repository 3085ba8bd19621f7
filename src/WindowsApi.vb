Imports System.Runtime.InteropServices

''' <summary>
''' Native Wifi API (wlanapi.dll) declarations, with Windows' own structure layouts and values.
''' </summary>
Public Module WindowsApi

    ''' <summary>
    ''' Same bits as WLAN_NOTIFICATION_SOURCE.All, but as a plain UInteger, the type
    ''' WlanRegisterNotification takes for dwNotifSource.
    ''' </summary>
    Public Const WLAN_NOTIFICATION_SOURCE_ALL As UInteger = &HFFFF

    ''' <summary>
    ''' Every Wlan function declared below returns a UInteger status. Only ERROR_SUCCESS (0) is
    ''' named, so any other value is a failure code compared by number.
    ''' </summary>
    Public Enum WLANapiReturn As UInteger
        ERROR_SUCCESS = 0
    End Enum

    ''' <summary>
    ''' WlanQueryInterface takes this opcode. Only autoconf_enabled is declared, so querying other
    ''' interface data needs more members here.
    ''' </summary>
    Public Enum WLAN_INTF_OPCODE As UInteger
        wlan_intf_opcode_autoconf_enabled = 1
    End Enum

    ''' <summary>
    ''' Flag values: All (&amp;HFFFF) includes the Acm bit (&amp;H8), and None asks for no
    ''' notifications. The enum is also the ByRef type that WlanRegisterNotification fills with the
    ''' previous source.
    ''' </summary>
    Public Enum WLAN_NOTIFICATION_SOURCE As UInteger
        None = 0
        Acm = &H8
        All = &HFFFF
    End Enum

    ''' <summary>
    ''' any (3) is the bitwise union of infrastructure (1) and independent (2).
    ''' </summary>
    Public Enum DOT11_BSS_TYPE As UInteger
        dot11_BSS_type_infrastructure = 1
        dot11_BSS_type_independent = 2
        dot11_BSS_type_any = 3
    End Enum

    ''' <summary>
    ''' The IHV members only mark the bounds of a range of vendor values. The UI suffix is needed
    ''' because &amp;H80000000 alone is a negative Integer literal, which does not fit the UInteger
    ''' base.
    ''' </summary>
    Public Enum DOT11_AUTH_ALGORITHM As UInteger
        DOT11_AUTH_ALGO_80211_OPEN = 1
        DOT11_AUTH_ALGO_80211_SHARED_KEY = 2
        DOT11_AUTH_ALGO_WPA = 3
        DOT11_AUTH_ALGO_WPA_PSK = 4
        DOT11_AUTH_ALGO_WPA_NONE = 5
        DOT11_AUTH_ALGO_RSNA = 6
        DOT11_AUTH_ALGO_RSNA_PSK = 7
        DOT11_AUTH_ALGO_IHV_START = &H80000000UI
        DOT11_AUTH_ALGO_IHV_END = &HFFFFFFFFUI
    End Enum

    Public Enum DOT11_CIPHER_ALGORITHM As UInteger
        DOT11_CIPHER_ALGO_NONE = 0
        DOT11_CIPHER_ALGO_WEP40 = 1
        DOT11_CIPHER_ALGO_TKIP = 2
        DOT11_CIPHER_ALGO_CCMP = 4
        DOT11_CIPHER_ALGO_WEP104 = 5
        DOT11_CIPHER_ALGO_WPA_USE_GROUP = &H100
        DOT11_CIPHER_ALGO_WEP = &H101
        DOT11_CIPHER_ALGO_IHV_START = &H80000000UI
        DOT11_CIPHER_ALGO_IHV_END = &HFFFFFFFFUI
    End Enum

    ''' <summary>
    ''' Tests expect dsss shown as "DSSS", erp as "802.11g", ht as "802.11n" and vht as "802.11ac".
    ''' </summary>
    Public Enum DOT11_PHY_TYPE As UInteger
        dot11_phy_type_unknown = 0
        dot11_phy_type_fhss = 1
        dot11_phy_type_dsss = 2
        dot11_phy_type_irbaseband = 3
        dot11_phy_type_ofdm = 4
        dot11_phy_type_hrdsss = 5
        dot11_phy_type_erp = 6
        dot11_phy_type_ht = 7
        dot11_phy_type_vht = 8
        dot11_phy_type_IHV_start = &H80000000UI
        dot11_phy_type_IHV_end = &HFFFFFFFFUI
    End Enum

    ''' <summary>
    ''' Ansi makes each of the 32 SSID bytes one char, so the struct takes 4 + 32 = 36 bytes inside
    ''' WLAN_AVAILABLE_NETWORK and WLAN_BSS_ENTRY. uSSIDLength, not the string, tells how many of
    ''' those bytes are the SSID.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Public Structure DOT11_SSID
        Public uSSIDLength As UInteger
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)>
        Public ucSSID As String
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Public Structure DOT11_MAC_ADDRESS
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=6)>
        Public ucDot11MacAddress As Byte()
    End Structure

    ''' <summary>
    ''' Unicode doubles the description to 512 bytes, so an entry is 16 + 512 + 4 = 532 bytes, which
    ''' is the stride ReadArray steps by.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure WLAN_INTERFACE_INFO
        Public InterfaceGuid As Guid
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)>
        Public strInterfaceDescription As String
        ''' <summary>
        ''' Holds the interface state as a raw Integer; no enum for its values is declared here.
        ''' </summary>
        Public isState As Integer
    End Structure

    ''' <summary>
    ''' Header of two DWORDs, then dwNumberofItems entries.
    ''' </summary>
    Public Structure WLAN_INTERFACE_INFO_LIST
        Public dwNumberofItems As Integer
        Public dwIndex As Integer
        Public wlanArray As WLAN_INTERFACE_INFO()

        ''' <summary>
        ''' Copies the header and entries out of the native block and keeps no pointer to it, so the
        ''' caller may pass the block to WlanFreeMemory right after. This constructor does not free
        ''' it.
        ''' </summary>
        Public Sub New(ByVal ppInterfaceInfoList As IntPtr)
            dwNumberofItems = Marshal.ReadInt32(ppInterfaceInfoList, 0)
            dwIndex = Marshal.ReadInt32(ppInterfaceInfoList, 4)
            ' Entries follow the 8-byte header: with two interfaces, the second is read from
            ' offset 8 + 532 = 540.
            wlanArray = ReadArray(Of WLAN_INTERFACE_INFO)(ppInterfaceInfoList, 8, dwNumberofItems)
        End Sub
    End Structure

    ''' <summary>
    ''' Boolean fields marshal as 4-byte Win32 BOOLs by default, which keeps each later field at its
    ''' native offset. The entry is 512 + 36 + 32 for the PHY array + 12 four-byte fields = 628
    ''' bytes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure WLAN_AVAILABLE_NETWORK
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)>
        Public strProfileName As String
        Public dot11Ssid As DOT11_SSID
        Public dot11BssType As DOT11_BSS_TYPE
        Public uNumberOfBssids As UInteger
        Public bNetworkConnectable As Boolean
        Public wlanNotConnectableReason As UInteger
        Public uNumberOfPhyTypes As UInteger
        ''' <summary>
        ''' Always eight slots. Only the first uNumberOfPhyTypes hold values, and bMorePhyTypes says
        ''' the network has more than fit.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)>
        Public dot11PhyTypes As DOT11_PHY_TYPE()
        Public bMorePhyTypes As Boolean
        Public wlanSignalQuality As UInteger
        Public bSecurityEnabled As Boolean
        Public dot11DefaultAuthAlgorithm As DOT11_AUTH_ALGORITHM
        Public dot11DefaultCipherAlgorithm As DOT11_CIPHER_ALGORITHM
        Public dwFlags As UInteger
        Public dwReserved As UInteger
    End Structure

    Public Structure WLAN_AVAILABLE_NETWORK_LIST
        Public dwNumberOfItems As Integer
        Public dwIndex As Integer
        Public wlanArray As WLAN_AVAILABLE_NETWORK()

        ''' <summary>
        ''' Same header as the interface list (count at 0, index at 4, entries from 8), with
        ''' 628-byte steps. The caller still owns and frees the native block.
        ''' </summary>
        Public Sub New(ByVal ppAvailableNetworkList As IntPtr)
            dwNumberOfItems = Marshal.ReadInt32(ppAvailableNetworkList, 0)
            dwIndex = Marshal.ReadInt32(ppAvailableNetworkList, 4)
            wlanArray = ReadArray(Of WLAN_AVAILABLE_NETWORK)(ppAvailableNetworkList, 8, dwNumberOfItems)
        End Sub
    End Structure

    ''' <summary>
    ''' Default packing pads as native code does: one byte after bInRegDomain, four before
    ''' ullTimestamp and two before ulChCenterFrequency, for a 360-byte entry.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure WLAN_BSS_ENTRY
        Public dot11Ssid As DOT11_SSID
        Public uPhyId As UInteger
        Public dot11Bssid As DOT11_MAC_ADDRESS
        Public dot11BssType As DOT11_BSS_TYPE
        Public dot11BssPhyType As DOT11_PHY_TYPE
        Public lRssi As Integer
        Public uLinkQuality As UInteger
        Public bInRegDomain As Byte
        Public usBeaconPeriod As UShort
        Public ullTimestamp As ULong
        Public ullHostTimestamp As ULong
        Public usCapabilityInformation As UShort
        ''' <summary>
        ''' In kHz; the tests pass 2412000 for 2412 MHz.
        ''' </summary>
        Public ulChCenterFrequency As UInteger
        Public uRateSetLength As UInteger
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=126)>
        Public usRateSet As UShort()
        ''' <summary>
        ''' ReadArray copies only the fixed 360 bytes of each entry, so the information-element data
        ''' these two fields locate is not copied into wlanArray.
        ''' </summary>
        Public ulIeOffset As UInteger
        Public ulIeSize As UInteger
    End Structure

    ''' <summary>
    ''' Unlike the other two lists, the header starts with dwTotalSize, and the count is the second
    ''' DWORD.
    ''' </summary>
    Public Structure WLAN_BSS_LIST
        Public dwTotalSize As Integer
        Public dwNumberOfItems As Integer
        Public wlanArray As WLAN_BSS_ENTRY()

        Public Sub New(ByVal ppWlanBssList As IntPtr)
            dwTotalSize = Marshal.ReadInt32(ppWlanBssList, 0)
            dwNumberOfItems = Marshal.ReadInt32(ppWlanBssList, 4)
            ' Example: the third entry (i = 2) is read from offset 8 + 2 × 360 = 728.
            wlanArray = ReadArray(Of WLAN_BSS_ENTRY)(ppWlanBssList, 8, dwNumberOfItems)
        End Sub
    End Structure

    ''' <summary>
    ''' Sequential layout puts pData after 4 bytes of padding on 64-bit (offset 32), and straight
    ''' after dwDataSize on 32-bit (offset 28).
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure WLAN_NOTIFICATION_DATA
        Public NotificationSource As UInteger
        Public NotificationCode As UInteger
        Public InterfaceGuid As Guid
        Public dwDataSize As UInteger
        Public pData As IntPtr
    End Structure

    ''' <summary>
    ''' Marshaled as a native function pointer. A delegate handed to WlanRegisterNotification must
    ''' stay referenced from managed code while registered, or the garbage collector can free it
    ''' while Windows still calls it. data is ByRef because the callback receives a pointer to the
    ''' structure.
    ''' </summary>
    <UnmanagedFunctionPointer(CallingConvention.Winapi)>
    Public Delegate Sub WLAN_NOTIFICATION_CALLBACK(ByRef data As WLAN_NOTIFICATION_DATA, ByVal context As IntPtr)

    ''' <summary>
    ''' The stride is Marshal.SizeOf(T), the marshaled size, so the layouts above must match the
    ''' native sizes; ToInt64 keeps 64-bit addresses whole. A count of 0 gives Items(-1), an empty
    ''' array, and reads nothing.
    ''' </summary>
    Private Function ReadArray(Of T)(ByVal pList As IntPtr, ByVal intOffset As Integer, ByVal intCount As Integer) As T()
        Dim Items(intCount - 1) As T
        Dim intSize As Integer = Marshal.SizeOf(GetType(T))
        For i As Integer = 0 To intCount - 1
            Items(i) = CType(Marshal.PtrToStructure(New IntPtr(pList.ToInt64 + intOffset + i * intSize), GetType(T)), T)
        Next
        Return Items
    End Function

    ''' <summary>
    ''' Must succeed first: its phClientHandle is the hClientHandle every other call here needs, and
    ''' WlanCloseHandle ends its use.
    ''' </summary>
    <DllImport("wlanapi.dll")>
    Public Function WlanOpenHandle(ByVal dwClientVersion As UInteger, ByVal pReserved As IntPtr, ByRef pdwNegotiatedVersion As UInteger, ByRef phClientHandle As IntPtr) As UInteger
    End Function

    <DllImport("wlanapi.dll")>
    Public Function WlanCloseHandle(ByVal hClientHandle As IntPtr, ByVal pReserved As IntPtr) As UInteger
    End Function

    ''' <summary>
    ''' Frees the blocks that WlanEnumInterfaces, WlanQueryInterface, WlanGetAvailableNetworkList
    ''' and WlanGetNetworkBssList return through their pointer arguments, once the list constructors
    ''' above have copied their data.
    ''' </summary>
    <DllImport("wlanapi.dll")>
    Public Sub WlanFreeMemory(ByVal pMemory As IntPtr)
    End Sub

    <DllImport("wlanapi.dll")>
    Public Function WlanEnumInterfaces(ByVal hClientHandle As IntPtr, ByVal pReserved As IntPtr, ByRef ppInterfaceList As IntPtr) As UInteger
    End Function

    ''' <summary>
    ''' With wlan_intf_opcode_autoconf_enabled, ppData points to a BOOL and pdwDataSize gives its
    ''' size. The ppData block must go to WlanFreeMemory after reading.
    ''' </summary>
    <DllImport("wlanapi.dll")>
    Public Function WlanQueryInterface(ByVal hClientHandle As IntPtr, ByRef pInterfaceGuid As Guid, ByVal OpCode As WLAN_INTF_OPCODE, ByVal pReserved As IntPtr, ByRef pdwDataSize As UInteger, ByRef ppData As IntPtr, ByVal pWlanOpcodeValueType As IntPtr) As UInteger
    End Function

    ''' <summary>
    ''' A zero-length SSID (Nothing) is the wildcard SSID: every network is scanned.
    ''' </summary>
    <DllImport("wlanapi.dll")>
    Public Function WlanScan(ByVal hClientHandle As IntPtr, ByRef pInterfaceGuid As Guid, ByRef pDot11Ssid As DOT11_SSID, ByVal pIeData As IntPtr, ByVal pReserved As IntPtr) As UInteger
    End Function

    ''' <summary>
    ''' ppAvailableNetworkList receives a block for WLAN_AVAILABLE_NETWORK_LIST's constructor.
    ''' WlanScan works asynchronously, so a list read right after it may not include that scan yet.
    ''' </summary>
    <DllImport("wlanapi.dll")>
    Public Function WlanGetAvailableNetworkList(ByVal hClientHandle As IntPtr, ByRef pInterfaceGuid As Guid, ByVal dwFlags As UInteger, ByVal pReserved As IntPtr, ByRef ppAvailableNetworkList As IntPtr) As UInteger
    End Function

    ''' <summary>
    ''' bSecurityEnabled marshals as a 4-byte BOOL. The result block goes to WLAN_BSS_LIST's
    ''' constructor and then to WlanFreeMemory.
    ''' </summary>
    <DllImport("wlanapi.dll")>
    Public Function WlanGetNetworkBssList(ByVal hClientHandle As IntPtr, ByRef pInterfaceGuid As Guid, ByRef pDot11Ssid As DOT11_SSID, ByVal dot11BssType As DOT11_BSS_TYPE, ByVal bSecurityEnabled As Boolean, ByVal pReserved As IntPtr, ByRef ppWlanBssList As IntPtr) As UInteger
    End Function

    ''' <summary>
    ''' bIgnoreDuplicate marshals as a 4-byte BOOL, and pdwPrevNotifSource receives the source
    ''' registered before this call.
    ''' </summary>
    <DllImport("wlanapi.dll")>
    Public Function WlanRegisterNotification(ByVal hClientHandle As IntPtr, ByVal dwNotifSource As UInteger, ByVal bIgnoreDuplicate As Boolean, ByVal funcCallback As WLAN_NOTIFICATION_CALLBACK, ByVal pCallbackContext As IntPtr, ByVal pReserved As IntPtr, ByRef pdwPrevNotifSource As WLAN_NOTIFICATION_SOURCE) As UInteger
    End Function

End Module
