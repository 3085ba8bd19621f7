''' <summary>
''' Advances ProgressBar1 on the default Form1 to intCount divided by intTotalMessages times 100,
''' both Shared so every instance works on one count. ProgressAndMessage steps the count and writes
''' the message through Form1Messaging. ProgressOnly first raises the total by one, so with the
''' default 6 its first call gives 1/7*100, stored as 14. Three ProgressAndMessage calls from zero
''' give 3/6*100 = 50. FormPlus sets IsRun once start-up succeeds, which freezes the bar.
''' </summary>
Public Class Form1ProgressBar
    Private Form As Form1
    Public Sub New()
        Me.Form = My.Forms.Form1
    End Sub

    ''' <summary>
    ''' Does nothing once IsRun is set or the count has reached the total.
    ''' </summary>
    Public Sub ProgressAndMessage(strMessage As String)
        If ExitOnDone() Then Exit Sub
        If ExitOnTooBig() Then Exit Sub
        DoProgress()
        DoMessage(strMessage)
    End Sub

    Public Sub ProgressOnly()
        If ExitOnDone() Then Exit Sub
        If ExitOnTooBig() Then Exit Sub
        DoIntTotal()
        DoProgress()
    End Sub

    Private Sub DoIntTotal()
        intTotalMessages += 1
    End Sub


    Private Sub DoProgress()
        AddToCount()
        AddToBar()
        RefreshBar()
    End Sub

    Private Sub DoMessage(strMessage As String)
        Dim sMessaging As New Form1Messaging
        sMessaging.AddMessage(strMessage)
    End Sub

    Private Sub AddToCount()
        intCount += 1
    End Sub

    Private Sub AddToBar()
        Form.ProgressBar1.Value = (intCount / intTotalMessages) * 100
    End Sub

    Private Sub RefreshBar()
        Form.ProgressBar1.Refresh()
    End Sub

    Private Function ExitOnDone() As Boolean
        If IsRun = False Then Exit Function
        Return True
    End Function

    Private Function ExitOnTooBig() As Boolean
        If intCount >= intTotalMessages = False Then Exit Function
        Return True
    End Function

    Public Shared intCount As Integer
    Public Shared IsRun As Boolean
    Public Shared intTotalMessages As Integer = 6
End Class
