Imports Microsoft.Win32
Imports Registration

''' <summary>
''' Job 3: the first start records the install date and registers once with the vendor's service.
''' </summary>
Public Class RegistrationTests
    ''' <summary>
    ''' An air file without an adapter line, so start-up runs through to the no-adapter message,
    ''' whose Button1 ends the program.
    ''' </summary>
    Private Const NoAdapter As String = "# no adapter"
    ''' <summary>
    ''' One temporary log per test instance. GetTempFileName creates it empty, so a run that records
    ''' nothing reads back as no lines.
    ''' </summary>
    Private LogFile As String = IO.Path.GetTempFileName()

    ''' <summary>
    ''' Returns Nothing when either the key or the value is missing, through the ?. on sKey.
    ''' </summary>
    Private Shared Function InstallDate() As Object
        Using sKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Identities")
            Return sKey?.GetValue("Identity BeginRun")
        End Using
    End Function

    ''' <summary>
    ''' Starts the program as a new user would, with the service answering strConnect, and ends it.
    ''' </summary>
    Private Function StartWithService(strConnect As String, boolFirstRun As Boolean, Optional boolReachable As Boolean = True) As String()
        If boolFirstRun Then
            Using sKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Identities")
                ' False makes DeleteValue return quietly when the value is already gone.
                sKey.DeleteValue("Identity BeginRun", False)
            End Using
        End If
        ' Port 0 lets the system pick a free port, read back through sService.Port for the proxy
        ' address.
        Dim sService As New RegistrationService(0, LogFile, strConnect)
        sService.Start()
        Try
            ' Must be set before New StartUp, whose constructor copies it into the default web
            ' proxy. Port 1 gives a service that cannot be reached.
            StartUp.Proxy = If(boolReachable, "http://127.0.0.1:" & sService.Port, "http://127.0.0.1:1")
            Dim sRun As New StartUp(NoAdapter)
            Assert.True(sRun.WaitFor(Function() sRun.Form.Button1.Visible, 30))
            sRun.OnUi(Sub() sRun.Form.Button1.PerformClick())
            Assert.True(sRun.Ended(20))
        Finally
            sService.Stop()
            ' Reset so that later starts find no service.
            StartUp.Proxy = "http://127.0.0.1:1"
        End Try
        ' Both calls in one test share this file, so a second read also holds the first call's
        ' lines.
        Return IO.File.ReadAllLines(LogFile)
    End Function

    <Fact>
    Public Sub FirstStartRecordsTheDateAndRegistersOnce()
        Dim sLog As String() = StartWithService("True", True)
        ' Exactly one post reached the service, and the e-mail arrives without quotes because
        ' Record strips them.
        Assert.Single(sLog)
        Assert.StartsWith("post.aspx EM=FirstStartup@mail.example TO=Wifi Channel Picker v", sLog(0))
        Assert.EndsWith(" VS=2.0.2.1", sLog(0))
        Dim sDate As Object = InstallDate()
        Assert.IsType(Of Long)(sDate)
        ' The value is a Long file time written within the last five minutes.
        Assert.InRange(Date.FromFileTime(CLng(sDate)), Date.Now.AddMinutes(-5), Date.Now)
        ' A second start with the date already set leaves the log at one line, so no second post
        ' was made, and the date is not rewritten.
        Assert.Single(StartWithService("True", False))
        Assert.Equal(sDate, InstallDate())
    End Sub

    <Fact>
    Public Sub NoRegistrationWhenTheServiceSaysNoOrIsNotThere()
        ' When Connect.aspx answers "False" no post is made, yet the install date is still
        ' written.
        Assert.Empty(StartWithService("False", True))
        Assert.NotNull(InstallDate())
        ' The same holds when the proxy leads nowhere.
        Assert.Empty(StartWithService("True", True, False))
        Assert.NotNull(InstallDate())
    End Sub
End Class
