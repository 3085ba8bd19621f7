' Pairs one available-network record from the WLAN API with the adapter it was listed on. It
' copies out the SSID, the BSSID count and the adapter GUID, which the scan and BSS-list classes
' pass back to the API.
Imports WifiChannelPicker.WindowsApi

Public Class AddNetworkEntry
    Public Radiotype As String
    Public Channel As String
    Public Basicrates As String
    Public Otherrates As String
    Public WLANadapter As AddInterfaceEntry
    Public Network As WLAN_AVAILABLE_NETWORK
    Public SSID As DOT11_SSID
    Public NrOfBSSIds As UInteger
    Public AdapterGuid As Guid

    Public Sub New(ByVal sWLANadapter As AddInterfaceEntry, _
                   ByVal sNetwork As WLAN_AVAILABLE_NETWORK)
        MyBase.New()
        WLANadapter = sWLANadapter
        Network = sNetwork
        SSID = sNetwork.dot11Ssid
        NrOfBSSIds = sNetwork.uNumberOfBssids
        AdapterGuid = sWLANadapter.Guid
    End Sub
End Class
