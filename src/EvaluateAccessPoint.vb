''' <summary>
''' Writes a plain-text evaluation for one of the user's own access points into the form's rich
''' textbox. It appends, in order, a header, the recommended channel or channels, any neighbours on
''' non-standard channels, and a closing advice paragraph. The recommendation comes from a lazily
''' built set of channels 1, 6 and 11 scored against the other access points, so it does not depend
''' on which own access point is being reported.
''' </summary>
Public Class EvaluateAccessPoint

    'Get form
    Public Form As FormSecond

    'Get accesspoint
    Public AccessPoint As TranslatedAccessPoint

    'Constructor
    Public Sub New(ByVal sForm As FormSecond, ByVal sAccessPoint As TranslatedAccessPoint)
        'Set form
        Form = sForm

        'Set accesspoint
        AccessPoint = sAccessPoint
    End Sub

    Public Sub Handle()
        ' Any exception stops the remaining sections and is passed to ErrControl with this form;
        ' text already appended stays in the textbox.
        Try
            'Write text
            Call HandleHeader()

            'Write channel
            Call HandleChannel()

            'Write neighbours
            Call HandleNeighbours()

            'Write end
            Call HandleEnd()

        Catch ex As Exception
            'Call error handling
            Call New ErrControl(ex, Form).FormErCon()
        End Try
    End Sub

    'Handle header
    Private Sub HandleHeader()
        'Header
        Call Form.myRichTextbox1.AppendText(vbNewLine & "Evaluated WiFi access point '" & AccessPoint.SSID & "' with mac address '" & AccessPoint.Mac & "'")
    End Sub

    'Get listofchannels
    Private myListOfChannels As EvaluateChannels
    ''' <summary>
    ''' Built on first read and then reused, so HandleChannel and HandleNeighbours share one scored
    ''' set; all three channels are added before the set is returned, which the set's cached choices
    ''' rely on.
    ''' </summary>
    Public ReadOnly Property ListOfChannels() As EvaluateChannels
        Get
            'Lazy
            If myListOfChannels Is Nothing Then
                'Instantiate
                myListOfChannels = New EvaluateChannels

                'Append the three common channels
                Call myListOfChannels.Add(New EvaluateChannel(1))
                Call myListOfChannels.Add(New EvaluateChannel(6))
                Call myListOfChannels.Add(New EvaluateChannel(11))
            End If
            Return myListOfChannels
        End Get
    End Property

    'Handle best bannels
    Private Sub HandleChannel()
        ' The chosen set holds one to three channels, and only exactly one gets the singular
        ' heading; for example, two channels give "Best channels:1 or 6".
        If ListOfChannels.Channels.Count = 1 Then
            Call Form.myRichTextbox1.AppendText(vbNewLine & vbNewLine & vbNewLine & "Best channel:" & ListOfChannels.ChannelString)
        Else
            Call Form.myRichTextbox1.AppendText(vbNewLine & vbNewLine & vbNewLine & "Best channels:" & ListOfChannels.ChannelString)
        End If
    End Sub

    'Handle neighbours
    Private Sub HandleNeighbours()
        'Do we have neighbours
        If ListOfChannels.Neighbours.Count = 0 Then
            ' No other access point sits outside channels 1, 6 and 11, so the whole neighbour
            ' section is omitted.
            Exit Sub
        End If

        'Common lines
        Call Form.myRichTextbox1.AppendText(vbNewLine & vbNewLine & vbNewLine & "Don't forget to ask the following neighbours to use this tool to switch channel. There's no need for them to mess with your bandwith.")
        Call Form.myRichTextbox1.AppendText(vbNewLine & vbNewLine)

        For Each aPoint As TranslatedAccessPoint In ListOfChannels.Neighbours
            Call Form.myRichTextbox1.AppendText(vbNewLine & "Neighbour who owns WiFi acces point with SSID '" & aPoint.SSID & "' on channel '" & aPoint.Channel & "'.")
        Next
    End Sub

    'Handle end
    Private Sub HandleEnd()
        Call Form.myRichTextbox1.AppendText(vbNewLine & vbNewLine & "If implementing this channel still doesn't solve your problems, try the following. Divide your apartment building in three equal, virtual sections. Divide channels 1, 6 and 11 equally over each section. Write down the appointed channel for each appartment in the building. Try and persuade each neighbour in the building to implement the appointed channel.")
    End Sub

End Class
