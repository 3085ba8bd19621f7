' Lists the networks an adapter currently sees and wraps each qualifying one in an
' AddNetworkEntry. Handle checks the handle and GUID. ExitOnOutput then makes the single
' WlanGetAvailableNetworkList call that fills Ptr, GetNetworkList reads it, and Finally frees Ptr.
' The returned list is empty when any step before the loop fails.
Imports WifiChannelPicker.WindowsApi

Partial Public Class ApiWlanNetworks
    Dim Ptr As IntPtr = New IntPtr
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim AdapterGuid As Guid
    Dim ListofSSIDs As New List(Of AddNetworkEntry)
    Dim myAvailableNetworkList As WLAN_AVAILABLE_NETWORK_LIST
    Dim AvailableNetworkListAsked As Boolean
    ''' <summary>
    ''' -1 marks that the native call has not been made yet.
    ''' </summary>
    Dim myOutput As Integer = -1


    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry)
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
        AdapterGuid = sWLANadapter.Guid
    End Sub

    Function Handle() As List(Of AddNetworkEntry)
        Try
            If ExitOnWlan() Then Exit Try
            If ExitOnAdapter() Then Exit Try
            If ExitOnOutput() Then Exit Try
            GetNetworkList()
        Catch ex As Exception
            Dim myErrControl As New ErrControl(ex)
            myErrControl.FormErCon()
        Finally
            Close()
        End Try
        Return ListofSSIDs
    End Function

    Private Sub GetNetworkList()
        ' AvailableNetworkList is marshalled from Ptr on first read; later reads reuse it.
        For i As Integer = 0 To AvailableNetworkList.dwNumberOfItems - 1
            Dim NewNetwork As New AddNetworkEntry(WLANadapter, AvailableNetworkList.wlanArray(i))
            ' Only entries with an empty profile name are kept, so a network listed under a saved
            ' profile is skipped in that form.
            If NewNetwork.Network.strProfileName = String.Empty Then
                ListofSSIDs.Add(NewNetwork)
            End If
        Next
    End Sub
    Private ReadOnly Property Output() As Integer
        Get
            If myOutput = -1 Then
                myOutput =
                             WlanGetAvailableNetworkList(WLANhandle, _
                                                         AdapterGuid, _
                                                         SystemConstants.WLAN_AVAILABLE_NETWORK_INCLUDE_ALL_ADHOC_PROFILES, _
                                                         IntPtr.Zero, _
                                                         Ptr)
            End If
            Return myOutput
        End Get
    End Property
    Private Sub Close()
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
        ' Any return code other than ERROR_SUCCESS stops Handle before the list is read.
        Return (Not Output = WLANapiReturn.ERROR_SUCCESS)
    End Function
    Private ReadOnly Property AvailableNetworkList() As WLAN_AVAILABLE_NETWORK_LIST
        Get
            If AvailableNetworkListAsked = False Then
                AvailableNetworkListAsked = True
                myAvailableNetworkList = New WLAN_AVAILABLE_NETWORK_LIST(Ptr)
            End If
            Return myAvailableNetworkList
        End Get
    End Property
End Class
