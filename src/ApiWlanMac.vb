' Fetches the BSS list for the network an AddBSSentry belongs to and returns a MAC string built
' from it. Handle follows the same order as ApiWlanBSentry: it guards on the handle and GUID, the
' lazy Output call fills Ptr, the list is read, and Finally frees Ptr. Mac stays Nothing, and
' Nothing is returned, when a guard exits, the call fails or the list is empty.
Imports WifiChannelPicker.WindowsApi

Partial Public Class ApiWlanMac
    Dim Ptr As IntPtr = New IntPtr
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim Data As AddBSSentry
    Dim AdapterGuid As Guid
    ''' <summary>
    ''' Result holder; only NetworkBssList assigns it.
    ''' </summary>
    Dim Mac As String
    Dim myBssList As WLAN_BSS_LIST
    Dim BssListAsked As Boolean
    ''' <summary>
    ''' -1 means the native call has not run yet; Output runs it once and caches the return code.
    ''' </summary>
    Dim myOutput As Integer = -1


    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry, ByVal sData As AddBSSentry)
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
        Data = sData
        AdapterGuid = sWLANadapter.Guid
    End Sub

    Function Handle() As String
        Try
            If ExitOnWlan() Then Exit Try
            If ExitOnAdapter() Then Exit Try
            If ExitOnOutput() Then Exit Try
            NetworkBssList()
        Catch ex As Exception
            Dim myErrControl As New ErrControl(ex)
            myErrControl.FormErCon()
        Finally
            Close()
        End Try
        ' After an exception is reported through ErrControl, whatever Mac holds at that point is
        ' returned.
        Return Mac
    End Function

    Private Sub NetworkBssList()
        ' The loop count comes from the returned list. Each pass overwrites Mac, so the value
        ' returned comes from the last entry.
        For i As Integer = 0 To BssList.dwNumberOfItems - 1
            Dim myConversions As New Conversions
            ' Same formatting as AddBSSentry.Mac: lowercased, with only the first separator
            ' removed.
            Mac = Replace(myConversions.ConvertGuidToOctetString(BssList.wlanArray(i).dot11Bssid.ucDot11MacAddress,
                                                                 SymbolsCharacter.strFrCharDoublePoint) _
                                                                      .ToLowerInvariant(),
                          SymbolsCharacter.strFrCharDoublePoint,
                          String.Empty, 1, 1)
        Next
    End Sub
    Private ReadOnly Property Output() As Integer
        Get
            If myOutput = -1 Then
                ' The SSID here comes from the BSS entry, while the BSS type and the security flag
                ' come from its network record.
                myOutput =
                    WlanGetNetworkBssList(WLANhandle,
                                          Data.AdapterGuid,
                                          Data.SSID,
                                          Data.Network.dot11BssType,
                                          Data.Network.bSecurityEnabled,
                                          Nothing,
                                          Ptr)
            End If
            Return myOutput
        End Get
    End Property
    Private Sub Close()
        ' Freed only if the native call set a non-zero pointer.
        If Ptr = IntPtr.Zero Then Exit Sub
        WlanFreeMemory(Ptr)
    End Sub
    Private Function ExitOnWlan() As Boolean
        Return (WLANhandle = IntPtr.Zero)
    End Function
    Private Function ExitOnAdapter() As Boolean
        Return (AdapterGuid = Nothing)
    End Function
    Private Function ExitOnOutput() As Boolean
        Return (Not Output = WLANapiReturn.ERROR_SUCCESS)
    End Function
    Private ReadOnly Property BssList() As WLAN_BSS_LIST
        Get
            If BssListAsked = False Then
                BssListAsked = True
                myBssList = New WLAN_BSS_LIST(Ptr)
            End If
            Return myBssList
        End Get
    End Property
End Class
