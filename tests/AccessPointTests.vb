Imports WifiChannelPicker.WindowsApi

''' <summary>
''' The rules the scan rests on: channel and names from the Native Wifi entries (AddBSSentry),
''' signal and RSSI averaged over the polls (TranslatedAccessPoint).
''' </summary>
Public Class AccessPointTests
    ''' <summary>
    ''' Fills only what the assertions read: the frequency in kHz, the PHY type, an infrastructure
    ''' BSS type, a fixed MAC and the network's default auth and cipher. Each call gets a new
    ''' interface Guid.
    ''' </summary>
    Private Shared Function Entry(intKHz As UInteger, sAuth As DOT11_AUTH_ALGORITHM, sCipher As DOT11_CIPHER_ALGORITHM, sPhy As DOT11_PHY_TYPE) As AddBSSentry
        Dim sNetwork As New WLAN_AVAILABLE_NETWORK With {.dot11DefaultAuthAlgorithm = sAuth, .dot11DefaultCipherAlgorithm = sCipher}
        Dim sBss As New WLAN_BSS_ENTRY With {.ulChCenterFrequency = intKHz, .dot11BssPhyType = sPhy, .dot11BssType = DOT11_BSS_TYPE.dot11_BSS_type_infrastructure,
                                             .dot11Bssid = New DOT11_MAC_ADDRESS With {.ucDot11MacAddress = New Byte() {&HAB, 1, 2, 3, 4, &HCD}}}
        Return New AddBSSentry(New AddInterfaceEntry(Guid.NewGuid, 1, "adapter"), sNetwork, sBss)
    End Function

    <Fact>
    Public Sub ChannelAndNamesComeFromTheEntry()
        Dim sOpen As AddBSSentry = Entry(2412000, DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_80211_OPEN, DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_NONE, DOT11_PHY_TYPE.dot11_phy_type_dsss)
        Assert.Equal("1", sOpen.Channel)
        ' BandWidth is expected to hold the centre frequency in MHz: 2412000 kHz gives 2412.
        Assert.Equal(2412, sOpen.BandWidth)
        ' Each MAC byte becomes two lowercase hex digits joined by colons: &HAB, 1 gives "ab:01".
        Assert.Equal("ab:01:02:03:04:cd", sOpen.Mac)
        Assert.Equal(New String() {"Open", "None", "DSSS", "Infrastructure"}, {sOpen.Authentication, sOpen.Encryption, sOpen.RadioType, sOpen.Networktype})
        ' The expected channels fit (MHz − 2407) / 5 on 2.4 GHz and (MHz − 5000) / 5 on 5 GHz:
        ' 2412 gives 1, 2472 gives 13 and 5745 gives 149.
        Dim sWep As AddBSSentry = Entry(2472000, DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_80211_SHARED_KEY, DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_WEP, DOT11_PHY_TYPE.dot11_phy_type_erp)
        Assert.Equal("13", sWep.Channel)
        Assert.Equal(New String() {"Shared Key", "WEP", "802.11g"}, {sWep.Authentication, sWep.Encryption, sWep.RadioType})
        Dim sFive As AddBSSentry = Entry(5745000, DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_RSNA, DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_CCMP, DOT11_PHY_TYPE.dot11_phy_type_vht)
        Assert.Equal("149", sFive.Channel)
        ' RSNA is expected as "WPA2-Enterprise", while StartUpTests expects RSNA_PSK as
        ' "WPA2-Personal".
        Assert.Equal(New String() {"WPA2-Enterprise", "CCMP", "802.11ac"}, {sFive.Authentication, sFive.Encryption, sFive.RadioType})
    End Sub

    <Fact>
    Public Sub SignalAndRssiAreAveragedOverThePolls()
        ' Starts with one poll of signal 80 and RSSI −50.
        Dim sPoint As TranslatedAccessPoint = EvaluateTests.AccessPoint(6, -50, 2437)
        sPoint.ListOfSignals.AddRange({71, 60})
        sPoint.ListOfRSSIs.AddRange({-61, -70})
        ' Signal (80 + 71 + 60) / 3 = 70.33 shows as "70%". RSSI (−50 − 61 − 70) / 3 = −60.333,
        ' checked to three decimals.
        Assert.Equal("70%", sPoint.Percentage)
        Assert.Equal(-60.333, sPoint.RSSI, 3)
        ' 2437 MHz counts as 2.4 GHz; 5180 MHz does not.
        Assert.True(sPoint.IsTwoGig)
        Assert.False(EvaluateTests.AccessPoint(36, -50, 5180).IsTwoGig)
    End Sub
End Class
