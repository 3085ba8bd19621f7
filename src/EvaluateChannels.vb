''' <summary>
''' Picks the channel or channels to recommend from the three candidates held in this list, in the
''' order 1, 6, 11 as added by EvaluateAccessPoint. Channels first prefers candidates with no
''' overlap score, and only when all three are overlap-free does it fall back to the crowding
''' scores. Almost every property computes once and caches its result, so the list must be fully
''' filled before Channels, FreeOverlapChannels or any Lowest property is first read. ChannelString
''' and the neighbour list are what the report prints.
''' </summary>
Public Class EvaluateChannels
    Inherits List(Of EvaluateChannel)

    'Returns all channels to hop to
    Private myChannelString As String
    Public ReadOnly Property ChannelString() As String
        Get
            ' Joins the chosen channels with " or "; for example, channels 1 and 11 give "1 or
            ' 11". The cached string is never rebuilt, and a set of more than three channels
            ' leaves it Nothing.
            If myChannelString Is Nothing Then
                'Calc ChannelString
                Select Case Channels.Count - 1
                    Case Is = 0
                        myChannelString = Channels(0).Channel.ToString
                    Case Is = 1
                        myChannelString = Channels(0).Channel.ToString & " or " & Channels(1).Channel.ToString
                    Case Is = 2
                        myChannelString = Channels(0).Channel.ToString & " or " & Channels(1).Channel.ToString & " or " & Channels(2).Channel.ToString
                End Select
            End If
            Return myChannelString
        End Get
    End Property

    'Lists of channelsl, with flat scores applied
    Private myChannels As List(Of EvaluateChannel)
    Public ReadOnly Property Channels() As List(Of EvaluateChannel)
        Get
            ' The decision runs once, and later reads return the same list even if channel scores
            ' or the base list change.
            If myChannels Is Nothing Then

                'Instantiate
                myChannels = New List(Of EvaluateChannel)

                'Get  channels should be always flat now
                Call Handle()

            End If
            Return myChannels
        End Get
    End Property

    'Handling the various levels of channel suitability
    Private Sub Handle()
        ' For example, if only channel 11 has overlap, two channels are overlap-free and the
        ' lower-scored of them is returned; since both score 0 and ties keep the first, that is
        ' channel 1.
        Select Case FreeOverlapChannels.Count
            Case Is = 3
                'No solution available on free overlap channels level, down one level
                Call HandleCrowded()
            Case Is = 2
                'Return lowest free overlap channel
                Call myChannels.Add(LowestFreeOverlapChannel)
            Case Is = 1
                'Only one ostensibly free overlap channel left
                Call myChannels.Add(FreeOverlapChannels(0))
            Case Is = 0
                'Return lowest overlap channel
                Call myChannels.Add(LowestOverlapChannel)
        End Select
    End Sub

    ''' <summary>
    ''' Runs only when every candidate is overlap-free. With one to three uncrowded channels, all of
    ''' them become the result, and myChannels is then the same list object as FreeCrowdedChannels,
    ''' so changing one changes the other. With none, the single least crowded channel is added.
    ''' </summary>
    Public Sub HandleCrowded()
        Select Case FreeCrowdedChannels.Count
            Case Is = 3
                myChannels = FreeCrowdedChannels
            Case Is = 2
                myChannels = FreeCrowdedChannels
            Case Is = 1
                myChannels = FreeCrowdedChannels
            Case Is = 0
                'Return lowest crowded channel
                myChannels.Add(LowestCrowdedChannel)
        End Select
    End Sub

    Private myNeighbours As List(Of TranslatedAccessPoint)
    ''' <summary>
    ''' Other access points on any channel except 1, 6 and 11 are collected once, in list order;
    ''' these are the neighbours the report asks to switch.
    ''' </summary>
    Public ReadOnly Property Neighbours() As List(Of TranslatedAccessPoint)
        Get
            If myNeighbours Is Nothing Then
                'Instantiate
                myNeighbours = New List(Of TranslatedAccessPoint)

                For Each sPoint As TranslatedAccessPoint In Lists.FrListOfOtherAccessPoints
                    'Append accesspoints that don't use common channels
                    If CInt(sPoint.Channel) <> 1 AndAlso CInt(sPoint.Channel) <> 6 AndAlso CInt(sPoint.Channel) <> 11 Then Call myNeighbours.Add(sPoint)
                Next

            End If
            Return myNeighbours
        End Get
    End Property

    Private myIsOverlap As Boolean
    ''' <summary>
    ''' Rechecks every candidate on each read, but the field is only ever set to True, so a True
    ''' result sticks; an empty list gives False.
    ''' </summary>
    Public ReadOnly Property IsOverlap() As Boolean
        Get
            'One overlap is all is needed to know that we waste all channels
            For Each EvalChan As EvaluateChannel In Me
                If EvalChan.IsOverlap Then myIsOverlap = True
            Next
            Return myIsOverlap
        End Get
    End Property

    Private myIsCrowded As Boolean
    ''' <summary>
    ''' Same rule as IsOverlap, applied to the crowding scores.
    ''' </summary>
    Public ReadOnly Property IsCrowded() As Boolean
        Get
            'One crowded channel is all is needed to know that we waste all channels
            For Each EvalChan As EvaluateChannel In Me
                If EvalChan.IsCrowded Then myIsCrowded = True
            Next
            Return myIsCrowded
        End Get
    End Property

    'Lowest overlap channel
    Private myLowestOverlapChannel As EvaluateChannel
    ''' <summary>
    ''' The strict comparison means ties keep the earliest channel, and scores of 1000000 or more
    ''' are never picked; an empty list returns Nothing and is rescanned on the next read.
    ''' </summary>
    Private LowestOverlapCounter As Double = 1000000
    Public ReadOnly Property LowestOverlapChannel() As EvaluateChannel
        Get
            If myLowestOverlapChannel Is Nothing Then
                For Each sChannelX As EvaluateChannel In Me
                    If sChannelX.OverlapScore < LowestOverlapCounter Then
                        'Lower counter
                        LowestOverlapCounter = sChannelX.OverlapScore
                        'Set
                        myLowestOverlapChannel = sChannelX
                    End If
                Next
            End If
            Return myLowestOverlapChannel
        End Get
    End Property

    'Lowest non overlap channel
    Private myLowestFreeOverlapChannel As EvaluateChannel
    Private LowestFreeOverlapCounter As Double = 1000000
    ''' <summary>
    ''' Scans only the overlap-free channels, whose scores are all 0, so in practice this returns
    ''' the first of them.
    ''' </summary>
    Public ReadOnly Property LowestFreeOverlapChannel() As EvaluateChannel
        Get
            If myLowestFreeOverlapChannel Is Nothing Then
                For Each sChannelX As EvaluateChannel In FreeOverlapChannels
                    If sChannelX.OverlapScore < LowestFreeOverlapCounter Then
                        'Lower counter
                        LowestFreeOverlapCounter = sChannelX.OverlapScore
                        'Set
                        myLowestFreeOverlapChannel = sChannelX
                    End If
                Next
            End If
            Return myLowestFreeOverlapChannel
        End Get
    End Property

    'Get list of free overlap channels
    Private myFreeOverlapChannels As List(Of EvaluateChannel)
    Public ReadOnly Property FreeOverlapChannels() As List(Of EvaluateChannel)
        Get
            If myFreeOverlapChannels Is Nothing Then
                'Instantiate
                myFreeOverlapChannels = New List(Of EvaluateChannel)

                For Each EvalChan As EvaluateChannel In Me
                    If EvalChan.IsOverlap = False Then myFreeOverlapChannels.Add(EvalChan)
                Next

            End If
            Return myFreeOverlapChannels
        End Get
    End Property

    'Lowest crowded channel
    Private myLowestCrowdedChannel As EvaluateChannel
    Private LowestCrowdedCounter As Double = 1000000
    ''' <summary>
    ''' Picks the least crowded channel among all candidates, using the same strict minimum; this is
    ''' the result when no candidate is free of crowding.
    ''' </summary>
    Public ReadOnly Property LowestCrowdedChannel() As EvaluateChannel
        Get
            If myLowestCrowdedChannel Is Nothing Then
                For Each sChannelX As EvaluateChannel In Me
                    If sChannelX.CrowdingScore < LowestCrowdedCounter Then
                        'Lower counter
                        LowestCrowdedCounter = sChannelX.CrowdingScore
                        'Set
                        myLowestCrowdedChannel = sChannelX
                    End If
                Next
            End If
            Return myLowestCrowdedChannel
        End Get
    End Property

    'Lowest non crowded channel
    Private myLowestFreeCrowdedChannel As EvaluateChannel
    Private LowestFreeCrowdedCounter As Double = 1000000
    ''' <summary>
    ''' Same minimum, taken over the uncrowded channels only; each of those scores 0, so it returns
    ''' the first of them.
    ''' </summary>
    Public ReadOnly Property LowestFreeCrowdedChannel() As EvaluateChannel
        Get
            If myLowestFreeCrowdedChannel Is Nothing Then
                For Each sChannelX As EvaluateChannel In FreeCrowdedChannels
                    If sChannelX.CrowdingScore < LowestFreeCrowdedCounter Then
                        'Lower counter
                        LowestFreeCrowdedCounter = sChannelX.CrowdingScore
                        'Set
                        myLowestFreeCrowdedChannel = sChannelX
                    End If
                Next
            End If
            Return myLowestFreeCrowdedChannel
        End Get
    End Property

    'Get list of free crowded channels
    Private myFreeCrowdedChannels As List(Of EvaluateChannel)
    ''' <summary>
    ''' Candidates with a crowding score of exactly 0, in list order; when HandleCrowded adopts this
    ''' list, it also becomes the Channels result.
    ''' </summary>
    Public ReadOnly Property FreeCrowdedChannels() As List(Of EvaluateChannel)
        Get
            If myFreeCrowdedChannels Is Nothing Then
                'Instantiate
                myFreeCrowdedChannels = New List(Of EvaluateChannel)

                For Each EvalChan As EvaluateChannel In Me
                    If EvalChan.IsCrowded = False Then myFreeCrowdedChannels.Add(EvalChan)
                Next

            End If
            Return myFreeCrowdedChannels
        End Get
    End Property

    'Can be used for channel suggesting instead of the OverlapCounter stuff
    Private myChannelOne As EvaluateChannel
    ''' <summary>
    ''' Reads by position, so it depends on channels being added as 1, 6, 11; on an empty list the
    ''' indexer throws ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property ChannelOne() As EvaluateChannel
        Get
            If myChannelOne Is Nothing Then myChannelOne = Me(0)
            Return myChannelOne
        End Get
    End Property

    Private myChannelSix As EvaluateChannel
    Public ReadOnly Property ChannelSix() As EvaluateChannel
        Get
            If myChannelSix Is Nothing Then myChannelSix = Me(1)
            Return myChannelSix
        End Get
    End Property

    Private myChannelEleven As EvaluateChannel
    Public ReadOnly Property ChannelEleven() As EvaluateChannel
        Get
            If myChannelEleven Is Nothing Then myChannelEleven = Me(2)
            Return myChannelEleven
        End Get
    End Property

End Class
