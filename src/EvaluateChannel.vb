''' <summary>
''' Scores one Wi-Fi channel against the other access points in the shared list. The crowding score
''' comes from points on the same channel, and the overlap score from points up to four channels
''' away. Both scores are computed on first read and cached, and they drive the boolean flags, which
''' are True for any score above zero.
''' </summary>
Public Class EvaluateChannel

    Public Channel As Integer

    'This is the most crowded channel, mainly clients get dissapointed here
    Private myCrowdingScore As Double = -1
    Public ReadOnly Property IsCrowded() As Boolean
        Get
            Return CrowdingScore > 0
        End Get
    End Property
    Public ReadOnly Property CrowdingScore() As Double
        Get
            ' -1 marks a score not yet computed, and resetting it to 0 before summing keeps later
            ' reads from recomputing; the cached value is not refreshed if the access point list
            ' changes afterwards.
            If myCrowdingScore = -1 Then
                myCrowdingScore = 0
                Call Crowding()
            End If
            Return myCrowdingScore
        End Get
    End Property
    Private Sub Crowding()
        For Each Point As TranslatedAccessPoint In Lists.FrListOfOtherAccessPoints
            ' Each matching point adds a signal factor times a power factor: RSSI -60 and
            ' TransmitPower 20 give (40/100) * (0.05*20) = 0.4.
            If CInt(Point.Channel) = Channel Then myCrowdingScore += ((100 + Point.RSSI) / 100) * (0.05 * Point.TransmitPower)
        Next
    End Sub

    'This are overlap channels. Distorts the signal for this point
    Private AggRSSI As Double
    Private myOverlapScore As Double = -1
    Public ReadOnly Property IsOverlap() As Boolean
        Get
            Return OverlapScore > 0
        End Get
    End Property
    Public ReadOnly Property OverlapScore() As Double
        Get
            If myOverlapScore = -1 Then
                myOverlapScore = 0
                Call OverlapUp()
                Call OverlapDown()
            End If
            Return myOverlapScore
        End Get
    End Property
    Private Sub OverlapUp()
        ' Upward neighbours are weighted by 1 - distance/5, so for channel 6 a point on channel 8
        ' counts 0.6; with RSSI -50 and power 20 it adds 0.6 * 0.5 * 1 = 0.3.
        For ChannelX As Integer = Channel + 1 To Channel + 4
            For Each Point As TranslatedAccessPoint In Lists.FrListOfOtherAccessPoints
                If CInt(Point.Channel) = ChannelX Then
                    'Calc overlap channels
                    myOverlapScore += (1 - ((ChannelX - Channel) / 5)) * ((100 + Point.RSSI) / 100) * (0.05 * Point.TransmitPower)
                    'Calc aggrssi for possible use later, testing reserved
                    AggRSSI += ((100 + Point.RSSI) / 100)
                End If
            Next
        Next
    End Sub

    Private Sub OverlapDown()
        For ChannelX As Integer = Channel - 1 To Channel - 4 Step -1
            ' Channels below 1 are skipped, so channel 1 only collects overlap from above.
            If ChannelX > 0 Then
                For Each Point As TranslatedAccessPoint In Lists.FrListOfOtherAccessPoints
                    If CInt(Point.Channel) = ChannelX Then
                        'Calc overlap channels
                        myOverlapScore += (1 - ((Channel - ChannelX) / 5)) * ((100 + Point.RSSI) / 100) * (0.05 * Point.TransmitPower)
                        'Calc aggrssi for possible use later, testing reserved
                        AggRSSI += ((100 + Point.RSSI) / 100)
                    End If
                Next
            End If
        Next
    End Sub

    Public Sub New(ByVal sChannel As Integer)
        Channel = sChannel
    End Sub

End Class
