' Asks the WLAN API for the BSS list of one network and appends each usable entry, as an
' AddBSSentry, to a list owned by the caller. Handle runs the guards in order. The third guard
' triggers the native call that fills Ptr, so NetworkBssList must come after it. The Finally block
' frees Ptr in every case, including when a guard exits or an exception is thrown.
Imports WifiChannelPicker.WindowsApi

Partial Public Class ApiWlanBSentry
    Dim Ptr As IntPtr = New IntPtr
    Dim WLANhandle As IntPtr
    Dim WLANadapter As AddInterfaceEntry
    Dim Data As AddNetworkEntry
    Dim NewList As List(Of AddBSSentry)
    Dim AdapterGuid As Guid
    Dim myBssList As WLAN_BSS_LIST
    Dim BssListAsked As Boolean
    ''' <summary>
    ''' -1 marks that WlanGetNetworkBssList has not been called yet; Output caches its return code
    ''' here.
    ''' </summary>
    Dim myOutput As Integer = -1


    Sub New(ByVal sWLANhandle As IntPtr, ByVal sWLANadapter As AddInterfaceEntry, ByVal sData As AddNetworkEntry, ByVal sNewList As List(Of AddBSSentry))
        MyBase.New()
        WLANhandle = sWLANhandle
        WLANadapter = sWLANadapter
        Data = sData
        NewList = sNewList
        AdapterGuid = sWLANadapter.Guid
    End Sub

    Sub Handle()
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
    End Sub

    Private Sub NetworkBssList()
        ' BssList is marshalled from Ptr only on first read and then reused for the count and for
        ' each item.
        For i As Integer = 0 To BssList.dwNumberOfItems - 1
            NetworkBss(BssList.wlanArray(i))
        Next
    End Sub
    Private Sub NetworkBss(ByVal sEntry As WLAN_BSS_ENTRY)
        Try
            ' Only RSSI values from -100 to -1 with a non-empty SSID are kept. A failure on one
            ' entry is reported, and the loop goes on with the rest.
            If sEntry.lRssi >= 0 Then Exit Sub
            If sEntry.lRssi < -100 Then Exit Sub
            If sEntry.dot11Ssid.ucSSID = String.Empty Then Exit Sub
            NewList.Add(New AddBSSentry(WLANadapter, Data.Network, sEntry))
        Catch ex As Exception
            Dim myErrControl As New ErrControl(ex)
            myErrControl.FormErCon()
        End Try
    End Sub
    Private ReadOnly Property Output() As Integer
        Get
            If myOutput = -1 Then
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
        ' Ptr stays zero when the native call was never made, so nothing is freed in that case.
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
