''' <summary>
''' Drives Form1's start-up: the constructor wires Button1 to close the form, and Start runs its
''' steps in order. It sets the title and labels, repaints, and when no install date exists yet,
''' stores one and posts an email to the default address. IsOpen becomes True only when FSMustHave
''' reports a wireless connection; otherwise a no-Wi-Fi message is written. With IsOpen True, the
''' second form is built, IsRun halts the progress bar and Form1 turns fully transparent; with it
''' False, the bar is hidden and the button shown. Exceptions write an initialization error, and the
''' Finally steps still run.
''' </summary>
Public Class FormPlus
    Private Form As Form1
    Public Sub New(sForm As Form1)
        Try
            Me.Form = sForm
            AddHandlers()
        Catch ex As Exception
            Dim sErrControl As New ErrControl(ex)
            sErrControl.FormErCon()
        End Try
    End Sub

    Private Sub AddHandlers()
        AddHandler Me.Form.Button1.Click, AddressOf ButtonOk
    End Sub

    Private Sub ButtonOk(sender As Object, e As EventArgs)
        Me.Form.Close()
    End Sub

    Public Sub Start()
        Try
            SetTexts()
            MeRefresh()
            SendMail()
            StayInOnExits()
            OpenAll()
        Catch ex As Exception
            If ExitOnError(ex) Then Exit Sub
        Finally
            MakeInvisible()
            MakeError()
        End Try
    End Sub

    Private Sub SetTexts()
        Form.Text = StartUpMessages.strFrStarting & Startup.FrToolName
        Form.Label3.Text = Startup.FrToolName
        Form.Label4.Text = Startup.strFrAppVersion
    End Sub

    Private Sub MeRefresh()
        Form.Refresh()
    End Sub

    Private Sub SendMail()
        If ClassInstances.FSMustHave.InstallDateExists Then Exit Sub
        Dim sAppInstallDate As New AppInstallDate
        sAppInstallDate.SetInstallDate()
        ClassInstances.FSMustHave.Post.PostEmail(Startup.strFrDefaultMailAddress)
    End Sub

    Private Sub OpenAll()
        If Form.IsOpen = False Then Exit Sub
        Dim sFormSecond As New FormSecond
        sFormSecond.BuildForm(strFrFormMapsAndCreateSnapshot)
    End Sub

    Private Sub MakeInvisible()
        If Form.IsOpen = False Then Exit Sub
        Form1ProgressBar.IsRun = True
        Form.Opacity = 0
    End Sub

    Private Sub MakeError()
        If Form.IsOpen = True Then Exit Sub
        Form.ProgressBar1.Visible = False
        Form.Button1.Visible = True
    End Sub

    Private Sub StayInOnExits()
        If ExitOnNoWlan() Then Exit Sub
        Form.IsOpen = True
    End Sub


    Private Function ExitOnNoWlan() As Boolean
        If ClassInstances.FSMustHave.IsWireless Then Exit Function

        Dim sMessaging As New Form1Messaging
        sMessaging.AddMessage(StartUpMessages.strFrStartUpApplicationNoWifi)
        Return True
    End Function

    Private Function ExitOnError(sEx As Exception) As Boolean
        Dim sMessaging As New Form1Messaging
        sMessaging.AddMessage(StartUpMessages.strFrStartUpnotbefullyinitialized & vbCrLf & vbCrLf & StartUpMessages.strFrStartErrorMessage & sEx.Message)
        Return True
    End Function
End Class
