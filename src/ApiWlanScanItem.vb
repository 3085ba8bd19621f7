' Requests a WLAN scan on one adapter, limited to the SSID of a single AddNetworkEntry. Handle
' returns True only when WlanScan returned ERROR_SUCCESS. A zero handle, an empty GUID, a failed
' call, or an exception reported through ErrControl all leave it False.
Imports WifiChannelPicker.WindowsApi

Public Class ApiWlanScanItem
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim Data As AddNetworkEntry
    Dim AdapterGuid As Guid
    Dim Scanned As Boolean

    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry, ByVal sData As AddNetworkEntry)
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
        Data = sData
        AdapterGuid = sWLANadapter.Guid
    End Sub

    Function Handle() As Boolean
        Try
            If ExitOnWlan() Then Exit Try
            If ExitOnAdapter() Then Exit Try
            Scan()
        Catch ex As Exception
            Dim myErrControl As New ErrControl(ex)
            myErrControl.FormErCon()
        End Try
        Return Scanned
    End Function
    Private Sub Scan()
        Scanned = (WlanScan(WLANhandle, _
                            AdapterGuid, _
                            Data.SSID, _
                            IntPtr.Zero, _
                            IntPtr.Zero) = WLANapiReturn.ERROR_SUCCESS)
    End Sub
    Private Function ExitOnWlan() As Boolean
        Return (WLANhandle = IntPtr.Zero)
    End Function
    Private Function ExitOnAdapter() As Boolean
        Return (AdapterGuid = Nothing)
    End Function
End Class
