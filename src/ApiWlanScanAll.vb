' Asks the WLAN API to scan on one adapter without naming an SSID, and reports whether the request
' returned ERROR_SUCCESS. Scanned stays False when the handle is zero, the GUID is empty, the call
' fails, or an exception is reported through ErrControl.
Imports WifiChannelPicker.WindowsApi

Public Class ApiWlanScanAll
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim AdapterGuid As Guid
    Dim Scanned As Boolean

    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry)
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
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
                            Nothing, _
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
