''' <summary>
''' Job 8 (Evaluate) and the channel rules of EvaluateChannels: overlap first, then crowding.
''' </summary>
Public Class EvaluateTests

    ''' <summary>
    ''' Builds one poll at signal 80 and the given RSSI. The SSID is "net" plus the channel, the MAC
    ''' ends in the channel as two digits (6 gives "06"), and the frequency is 2437 MHz unless
    ''' given, whatever the channel.
    ''' </summary>
    Friend Shared Function AccessPoint(sChannel As Integer, sRSSI As Integer, Optional sMHz As Integer = 2437) As TranslatedAccessPoint
        Return New TranslatedAccessPoint(New AddAccessPoint(Nothing, New List(Of Integer) From {80}, New List(Of Integer) From {sRSSI},
                                                            "net" & sChannel, "Infrastructure", "WPA2-Personal", "CCMP",
                                                            "00:11:22:33:44:" & sChannel.ToString("00"), "802.11n", sChannel.ToString, sMHz, False))
    End Function

    ''' <summary>
    ''' Sets the shared other-access-point list the evaluation reads, then rates only channels 1, 6
    ''' and 11. The list stays set after the call.
    ''' </summary>
    Private Shared Function Best(ParamArray sOthers As TranslatedAccessPoint()) As String
        Lists.FrListOfOtherAccessPoints = New List(Of TranslatedAccessPoint)(sOthers)
        Dim sChannels As New EvaluateChannels From {New EvaluateChannel(1), New EvaluateChannel(6), New EvaluateChannel(11)}
        Return sChannels.ChannelString
    End Function

    <Fact>
    Public Sub EvaluateWindowRecommendsTheChannelWithoutOverlap()
        ' Both lists are shared state that the Evaluate window reads as it builds.
        Lists.FrListOfMyAccessPoints = New List(Of TranslatedAccessPoint) From {AccessPoint(6, -40)}
        Lists.FrListOfOtherAccessPoints = New List(Of TranslatedAccessPoint) From {AccessPoint(2, -50), AccessPoint(6, -60)}
        Dim sForm As New FormSecond(Nothing)
        sForm.BuildForm(NoObfFormTypes.strFrFormEvaluate)
        Try
            Dim strText As String = sForm.myRichTextbox1.Text
            Assert.Contains("Evaluated WiFi access point 'net6' with mac address '00:11:22:33:44:06'", strText)
            ' By the overlap counted in OverlapDecidesBeforeCrowding, channel 2 overlaps 1 and 6
            ' but not 11, so 11 is the only channel free of overlap.
            Assert.Contains("Best channel:11", strText)
            Assert.Contains("SSID 'net2' on channel '2'", strText)
            Assert.DoesNotContain("SSID 'net6'", strText)
            Assert.Contains("Divide your apartment building", strText)
            ' The button closes the window. Dispose in Finally still runs when an earlier
            ' assertion fails.
            sForm.myButton1.PerformClick()
            Assert.True(sForm.IsDisposed)
        Finally
            sForm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Once any channel is overlapped, the first overlap-free channel wins outright: channel 1
    ''' beats 6 although it holds a −30 access point and 6 holds none.
    ''' </summary>
    <Fact>
    Public Sub OverlapDecidesBeforeCrowding()
        ' Channel 13 overlaps 11 only: 1 and 6 are both free, and the tie goes to the earlier one.
        Assert.Equal("1", Best(AccessPoint(13, -50), AccessPoint(1, -30)))
        ' Every channel overlapped: the lowest overlap score wins (1: 0.4, 6: 0.12, 11: 0.08).
        Assert.Equal("11", Best(AccessPoint(2, -50), AccessPoint(10, -90)))
    End Sub

    ''' <summary>
    ''' With no access points, all three channels tie and are joined with " or ". With 1 and 6 each
    ''' holding one, 11 is the only empty channel. When all three are taken, −90 on 6 counts as less
    ''' crowding than −60 on 11 or −40 on 1.
    ''' </summary>
    <Fact>
    Public Sub CrowdingDecidesWhenNoChannelOverlaps()
        Assert.Equal("1 or 6 or 11", Best())
        Assert.Equal("11", Best(AccessPoint(1, -70), AccessPoint(6, -70)))
        ' All three crowded: the least crowded one.
        Assert.Equal("6", Best(AccessPoint(1, -40), AccessPoint(6, -90), AccessPoint(11, -60)))
    End Sub

End Class
