''' <summary>
''' Wraps one access point's scan data and reduces its signal and RSSI readings to single values,
''' averaged or maximal as the Snapshotting flags choose. RSSI then feeds a path-loss distance
''' estimate, and Signal feeds the percentage text. AccessPointFinal builds a new AddAccessPoint
''' from the fields but leaves out TransmitPower.
''' </summary>
Public Class TranslatedAccessPoint

#Region " Properties "

    ''' <summary>
    ''' Enters Distance as the multiplier of log10(BandWidth).
    ''' </summary>
    Public TransmitPower As Double = 20
    Public WLANadapter As AddInterfaceEntry
    Public ListOfSignals As List(Of Integer)
    Public ListOfRSSIs As List(Of Integer)
    Public SSID As String
    Public Networktype As String
    Public Authentication As String
    Public Encryption As String
    Public Mac As String
    Public Radiotype As String
    Public Channel As String
    Public BandWidth As Integer
    Public IsLineOfSight As Boolean
  Public Sub New(sData As AddAccessPoint)
        WLANadapter = sData.Adapter
        ListOfSignals = sData.Signals
        ListOfRSSIs = sData.RSSIs
        SSID = sData.SSID
        Networktype = sData.Networktype
        Authentication = sData.Auth
        Encryption = sData.Encryption
        Mac = sData.Mac
        Radiotype = sData.Radiotype
        Channel = sData.Channel
        BandWidth = sData.BandWidth
        IsLineOfSight = sData.IsLineOfSight
    End Sub
#End Region

#Region " Functions "
  Public Function AccessPointFinal() As AddAccessPoint
        Return New AddAccessPoint(WLANadapter, ListOfSignals, ListOfRSSIs, SSID, Networktype, Authentication, Encryption, Mac, Radiotype, Channel, BandWidth, IsLineOfSight)
    End Function
    Public Function Percentage() As String
        Return Signal().ToString & SymbolsCharacter.strFrCharPercentage
    End Function
    Public Function Distance() As Double
        ' Free-space path-loss form solved for distance. Example: BandWidth 2412, RSSI -50,
        ' TransmitPower 20: 27.55 − 67.65 + 50 = 9.90, /20 = 0.495, 10^0.495 ≈ 3.1.
        Return 10 ^ ((27.55 - TransmitPower * Math.Log10(BandWidth) + Math.Abs(RSSI)) / 20)
    End Function
    Public Function Signal() As Integer
        ' If neither flag is set, Return Nothing yields 0.
        Select Case True
            Case Snapshotting.boolFrWifiAverage
                Return AverageSignal()
            Case Snapshotting.boolFrWifiLowest
                Return HighestSignal()
        End Select
        Return Nothing
    End Function
    Private Function AverageSignal() As Integer
        Dim mSignal As Integer
        For Each Signal As Integer In ListOfSignals
            mSignal += Signal
        Next
        ' The quotient is rounded back to Integer half to even, so readings 70 and 71 give 70.
        mSignal = mSignal / ListOfSignals.Count
        Return mSignal
  End Function
  Private Function HighestSignal() As Integer
    Dim mSignal As Integer
    For Each Signal As Integer In ListOfSignals
      ' Starting at 0 means an empty list, or one with no positive readings, returns 0.
      If Signal <= mSignal Then Continue For
      mSignal = Signal
    Next
    Return mSignal
  End Function
  Public Function RSSI() As Double
    Select Case True
            Case Snapshotting.boolFrWifiAverage
                Return AverageRSSI()
            Case Snapshotting.boolFrWifiLowest
                Return HighestRSSI()
        End Select
        Return Nothing
    End Function
    Private Function AverageRSSI() As Double
        Dim mRSSI As Double
        For Each RSSI As Integer In ListOfRSSIs
            ' Summing negated values then negating the quotient gives the plain mean: -40 and -60
            ' give 50, then -50.
            mRSSI -= RSSI
        Next
        mRSSI = mRSSI / ListOfRSSIs.Count
        Return -mRSSI
  End Function
  Private Function HighestRSSI() As Integer
    ' The -1000 start value is returned unchanged for an empty list.
    Dim mRSSI As Integer = -1000
    For Each RSSI As Integer In ListOfRSSIs
      If RSSI <= mRSSI Then Continue For
      mRSSI = RSSI
    Next
    Return mRSSI
  End Function
  ''' <summary>
  ''' Exactly 5000 makes both IsTwoGig and IsFiveGig False.
  ''' </summary>
  Public ReadOnly Property IsTwoGig As Boolean
    Get
      Return BandWidth < 5000
    End Get
  End Property
  Public ReadOnly Property IsFiveGig As Boolean
    Get
      Return BandWidth > 5000
    End Get
  End Property
#End Region

End Class
