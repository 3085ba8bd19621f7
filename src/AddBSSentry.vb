' Wraps one BSS entry from the WLAN API together with the available-network record and the adapter
' it was found under, and turns the raw native fields into display strings and integers. The
' constructor keeps the three inputs as public fields, and every other member reads from those
' fields. Each string property is computed on first read and cached in a private backing field, so
' changing the public fields afterwards does not change a value already read. Authentication and
' encryption come from the network record, so entries built with the same network record report
' the same values.
Imports WifiChannelPicker.WindowsApi

Public Class AddBSSentry
    Public WLANadapter As AddInterfaceEntry
    Public Network As WLAN_AVAILABLE_NETWORK
    Public BSS_ENTRY As WLAN_BSS_ENTRY
    ''' <summary>
    ''' Taken from the BSS entry, not from the network record; ApiWlanMac later passes this SSID to
    ''' WlanGetNetworkBssList.
    ''' </summary>
    Public SSID As DOT11_SSID
    Public NrOfBSSIds As UInteger
    Public AdapterGuid As Guid

    Sub New(ByVal sWLANadapter As AddInterfaceEntry, _
            ByVal sNetwork As WLAN_AVAILABLE_NETWORK, _
            ByVal sBSS_ENTRY As WLAN_BSS_ENTRY)
        MyBase.New()
        WLANadapter = sWLANadapter
        Network = sNetwork
        BSS_ENTRY = sBSS_ENTRY
        SSID = sBSS_ENTRY.dot11Ssid
        ' Count of BSS identifiers reported for the network as a whole, not for this one entry.
        NrOfBSSIds = sNetwork.uNumberOfBssids
        AdapterGuid = sWLANadapter.Guid
    End Sub

    ''' <summary>
    ''' Nothing means not yet computed. The setter lets ApiWlanMacs store a value looked up
    ''' separately, and Get then returns that stored value instead of converting.
    ''' </summary>
    Private myMac As String
    Public Property Mac() As String
        Get
            If myMac Is Nothing Then
                Dim myConversions = New Conversions
                ' The BSSID bytes are formatted with the separator and lowercased. VB Replace with
                ' Start 1 and Count 1 then removes only the first separator, so any later
                ' separators stay in the string.
                myMac = Replace(myConversions.ConvertGuidToOctetString(BSS_ENTRY.dot11Bssid.ucDot11MacAddress,
                                                                       SymbolsCharacter.strFrCharDoublePoint) _
                                                                           .ToLowerInvariant(),
                                SymbolsCharacter.strFrCharDoublePoint,
                                String.Empty, 1, 1)
            End If
            Return myMac
        End Get
        Set(ByVal value As String)
            myMac = value
        End Set
    End Property
    Private myNetworktype As String
    Public ReadOnly Property Networktype() As String
        Get
            ' If the BSS type matches none of the cases, the field stays Nothing. The property
            ' then returns Nothing and runs the Select again on every read.
            If myNetworktype Is Nothing Then
                Select Case BSS_ENTRY.dot11BssType
                    Case DOT11_BSS_TYPE.dot11_BSS_type_any : myNetworktype = WLANstrings.strFrNetworktypeAny
                    Case DOT11_BSS_TYPE.dot11_BSS_type_infrastructure : myNetworktype = WLANstrings.strFrNetworktypeInfrastructure
                    Case DOT11_BSS_TYPE.dot11_BSS_type_independent : myNetworktype = WLANstrings.strFrNetworktypeIndependent
                End Select
            End If
            Return myNetworktype
        End Get
    End Property
    Private myAuthentication As String
    Public ReadOnly Property Authentication() As String
        Get
            If myAuthentication Is Nothing Then
                ' Read from the network record rather than the BSS entry. An unlisted algorithm
                ' leaves the result Nothing, as above.
                Select Case Network.dot11DefaultAuthAlgorithm
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_80211_OPEN : myAuthentication = WLANstrings.strFrAuthenticationOpen
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_WPA_NONE : myAuthentication = WLANstrings.strFrAuthenticationNone
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_WPA : myAuthentication = WLANstrings.strFrAuthenticationWPAEnterprise
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_WPA_PSK : myAuthentication = WLANstrings.strFrAuthenticationWPAPersonal
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_RSNA : myAuthentication = WLANstrings.strFrAuthenticationWPA2Enterprise
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_RSNA_PSK : myAuthentication = WLANstrings.strFrAuthenticationWPA2Personal
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_80211_SHARED_KEY : myAuthentication = WLANstrings.strFrAuthenticationSharedKey
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_IHV_END : myAuthentication = WLANstrings.strFrAuthenticationIHVEND
                    Case DOT11_AUTH_ALGORITHM.DOT11_AUTH_ALGO_IHV_START : myAuthentication = WLANstrings.strFrAuthenticationIHVSTART
                End Select
            End If
            Return myAuthentication
        End Get
    End Property
    Private myEncryption As String
    Public ReadOnly Property Encryption() As String
        Get
            If myEncryption Is Nothing Then
                ' Also read from the network record. An unlisted cipher leaves the result Nothing.
                Select Case Network.dot11DefaultCipherAlgorithm
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_CCMP : myEncryption = WLANstrings.strFrEncryptionCCMP
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_IHV_END : myEncryption = WLANstrings.strFrEncryptionIHVEND
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_IHV_START : myEncryption = WLANstrings.strFrEncryptionIHVSTART
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_NONE : myEncryption = WLANstrings.strFrEncryptionNone
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_WPA_USE_GROUP : myEncryption = WLANstrings.strFrEncryptionRSNUSEGROUP
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_TKIP : myEncryption = WLANstrings.strFrEncryptionTKIP
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_WEP : myEncryption = WLANstrings.strFrEncryptionWEP
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_WEP104 : myEncryption = WLANstrings.strFrEncryptionWEP104
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_WEP40 : myEncryption = WLANstrings.strFrEncryptionWEP40
                    Case DOT11_CIPHER_ALGORITHM.DOT11_CIPHER_ALGO_WPA_USE_GROUP : myEncryption = WLANstrings.strFrEncryptionWPAUSEGROUP
                End Select
            End If
            Return myEncryption
        End Get
    End Property
    Private myChannel As String
    Public ReadOnly Property Channel() As String
        Get
            If myChannel Is Nothing Then
                ' The centre frequency is in kHz and goes through FrequencyToChannel. The
                ' resulting channel number is cached as text.
                myChannel = FrequencyToChannel(CInt(BSS_ENTRY.ulChCenterFrequency)).ToString
            End If
            Return myChannel
        End Get
    End Property
    Private myRadioType As String
    Public ReadOnly Property RadioType() As String
        Get
            If myRadioType Is Nothing Then
                Select Case BSS_ENTRY.dot11BssPhyType
                    Case DOT11_PHY_TYPE.dot11_phy_type_unknown : myRadioType = WLANstrings.strFrRadioTypeUnknown
                    Case DOT11_PHY_TYPE.dot11_phy_type_unknown : myRadioType = WLANstrings.strFrRadioTypeAny
                    Case DOT11_PHY_TYPE.dot11_phy_type_ofdm : myRadioType = WLANstrings.strFrRadioType80211a
                    Case DOT11_PHY_TYPE.dot11_phy_type_erp : myRadioType = WLANstrings.strFrRadioType80211g
                    Case DOT11_PHY_TYPE.dot11_phy_type_ht : myRadioType = WLANstrings.strFrRadioType80211n
                    Case DOT11_PHY_TYPE.dot11_phy_type_vht : myRadioType = WLANstrings.strFrRadioType80211ac
                    Case DOT11_PHY_TYPE.dot11_phy_type_dsss : myRadioType = WLANstrings.strFrRadioTypeDSSS
                    Case DOT11_PHY_TYPE.dot11_phy_type_fhss : myRadioType = WLANstrings.strFrRadioTypeFHSS
                    Case DOT11_PHY_TYPE.dot11_phy_type_hrdsss : myRadioType = WLANstrings.strFrRadioTypeHRDSSS
                    Case DOT11_PHY_TYPE.dot11_phy_type_IHV_end : myRadioType = WLANstrings.strFrRadioTypeIHVend
                    Case DOT11_PHY_TYPE.dot11_phy_type_IHV_start : myRadioType = WLANstrings.strFrRadioTypeIHVstart
                    Case DOT11_PHY_TYPE.dot11_phy_type_irbaseband : myRadioType = WLANstrings.strFrRadioTypeInfrared
                End Select
            End If
            Return myRadioType
        End Get
    End Property
    Public ReadOnly Property BandWidth() As Integer
        Get
            ' VB / gives a Double, which the Integer return rounds. A centre frequency of 2437000
            ' gives 2437.
            Return BSS_ENTRY.ulChCenterFrequency / 1000
        End Get
    End Property
    Public ReadOnly Property LinkQuality() As Integer
        Get
            Return BSS_ENTRY.uLinkQuality
        End Get
    End Property
    Public ReadOnly Property RSSI() As Integer
        Get
            ' Signal strength in dBm as reported. Entries created by ApiWlanBSentry only hold
            ' values from -100 to -1.
            Return BSS_ENTRY.lRssi
        End Get
    End Property

    ''' <summary>
    ''' Above 5000000 kHz the 5 GHz formula is used, otherwise the 2.4 GHz one; both step 5 MHz per
    ''' channel. Example: 2437000 gives 25000 / 1000 / 5 + 1 = 6, and 5180000 gives 175000 / 1000 /
    ''' 5 + 1 = 36. The division is floating point, and the Integer return rounds any fraction.
    ''' </summary>
    Private Function FrequencyToChannel(ByVal freq As Integer) As Integer
        If freq > 5000000 Then
            Return ((freq - 5005000) / 1000 / 5 + 1)
        Else
            Return ((freq - 2412000) / 1000 / 5 + 1)
        End If
    End Function
End Class
