' Gathers facts about the running machine and process on demand and caches them: user and machine
' names, process bitness, OS and runtime versions, a Native Wifi client handle and the wireless
' interfaces it lists, and an install marker in the current user's registry. In MustHave, most
' properties compute on first read and return the stored value afterwards. WlanInterfaces and
' WLANadapter depend on WLANhandle, which in turn depends on the OsVersion ranking. MustHavePost
' asks a fixed web address whether the service is reachable, and it sends e-mail or cancel
' requests only after that check passes. OsVersion maps Environment.OSVersion onto the ordered
' OStypes scale, which picks the Wifi client version.
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports WifiChannelPicker.OsVersion

Public Class MustHave

    ''' <summary>
    ''' Raised by the User, ComputerName and UserDomainName getters just before they fetch their
    ''' value, so the start-up progress form advances while that information is gathered.
    ''' </summary>
    Private Event UserAndComputerInfo()

    ''' <summary>
    ''' Runs both steps in this order. On the first raise, the first step sets the flag and shows
    ''' the gathering message, then the second sees the flag set and shows progress. Later raises
    ''' skip the message and only show progress.
    ''' </summary>
    Private Sub myUserAndComputerInfo() Handles Me.UserAndComputerInfo
        IsNotDoneUserAndComputerInfoDone()
        IsDoneUserAndComputerInfoDone()
    End Sub

    Private UserAndComputerInfoDone As Boolean
    Private Sub IsNotDoneUserAndComputerInfoDone()
        If UserAndComputerInfoDone = True Then
            Exit Sub
        End If
        UserAndComputerInfoDone = True
        Call New Form1ProgressBar().ProgressAndMessage(StartUpMessages.strFrGatheringUserandComputerinformation)
    End Sub
    Private Sub IsDoneUserAndComputerInfoDone()
        If UserAndComputerInfoDone = False Then
            Exit Sub
        End If
        Call New Form1ProgressBar().ProgressOnly()
    End Sub

    Dim myExecutablePath As String
    ReadOnly Property ExecutablePath() As String
        Get
            Try
                If myExecutablePath Is Nothing Then
                    myExecutablePath = Application.ExecutablePath
                End If

            Catch ex As Exception
                ' Storing Nothing makes the next read try again, because the check above treats
                ' Nothing as not yet fetched.
                myExecutablePath = Nothing
            End Try
            Return myExecutablePath
        End Get
    End Property

    Dim myUser As String
    ReadOnly Property User() As String
        Get
            Try
                If myUser Is Nothing Then
                    ' Raised only while the value is still Nothing, so once per property unless a
                    ' read fails and is retried.
                    RaiseEvent UserAndComputerInfo()
                    myUser = Environment.UserName
                End If
            Catch ex As Exception
                myUser = Nothing
            End Try
            Return myUser
        End Get
    End Property

    Dim myComputerName As String
    ReadOnly Property ComputerName() As String
        Get
            Try
                If myComputerName Is Nothing Then
                    RaiseEvent UserAndComputerInfo()
                    myComputerName = Environment.MachineName
                End If
            Catch ex As Exception
                myComputerName = Nothing
            End Try
            Return myComputerName
        End Get
    End Property

    Dim myUserDomainName As String
    ReadOnly Property UserDomainName() As String
        Get
            Try
                If myUserDomainName Is Nothing Then
                    RaiseEvent UserAndComputerInfo()
                    myUserDomainName = Environment.UserDomainName
                End If
            Catch ex As Exception
                myUserDomainName = Nothing
            End Try
            Return myUserDomainName
        End Get
    End Property

    Dim myIsX64 As Boolean
    ReadOnly Property IsX64() As Boolean
        Get
            ' The first call fixes both flags; later reads only return the stored value.
            GetBitType()
            Return myIsX64
        End Get
    End Property

    Dim myIsX86 As Boolean
    ReadOnly Property IsX86() As Boolean
        Get
            GetBitType()
            Return myIsX86
        End Get
    End Property

    Dim BitTypeHasBeenAsked As Boolean
    Private Sub GetBitType()

        If BitTypeHasBeenAsked Then Exit Sub

        BitTypeHasBeenAsked = True

        ' IntPtr is 4 bytes in a 32-bit process and 8 in a 64-bit one. This reports the process,
        ' not the OS, so a 32-bit build on 64-bit Windows gives IsX86. Any other size leaves both
        ' flags False.
        Select Case Marshal.SizeOf(GetType(IntPtr))

            Case 4
                myIsX86 = True
                Exit Sub

            Case 8
                myIsX64 = True
                Exit Sub

        End Select
    End Sub

    Dim myVersion As Version
    ReadOnly Property Version() As Version
        Get
            If myVersion Is Nothing Then myVersion = Environment.OSVersion.Version
            Return myVersion
        End Get
    End Property

    Dim mySerVersion As AddVersion
    ReadOnly Property SerVersion() As AddVersion
        Get
            ' Passes Major, MajorRevision, Minor, MinorRevision and Revision in that order, all
            ' taken from the cached Version.
            If mySerVersion Is Nothing Then mySerVersion = New AddVersion(Version.Major, Version.MajorRevision, Version.Minor, Version.MinorRevision, Version.Revision)
            Return mySerVersion
        End Get
    End Property

    Dim mySystemVersion As String
    ReadOnly Property SystemVersion() As String
        Get
            ' This is the version string of the common language runtime running the process, not
            ' of the operating system.
            If mySystemVersion Is Nothing Then mySystemVersion = System.Runtime.InteropServices.RuntimeEnvironment.GetSystemVersion
            Return mySystemVersion
        End Get
    End Property

    Dim myIsDotNet35 As Boolean
    ReadOnly Property IsDotNet35() As Boolean
        Get
            ' The flag is never reset and SystemVersion is cached, so the answer is fixed after
            ' the first read. Framework 3.5 runs on the 2.0 runtime, hence the v2 prefix.
            If SystemVersion.ToLowerInvariant.StartsWith("v2") Then myIsDotNet35 = True
            Return myIsDotNet35
        End Get
    End Property

    Dim myIsDotNet4 As Boolean
    ReadOnly Property IsDotNet4() As Boolean
        Get
            If SystemVersion.ToLowerInvariant.StartsWith("v4") Then myIsDotNet4 = True
            Return myIsDotNet4
        End Get
    End Property

    Dim myPost As MustHavePost
    ReadOnly Property Post() As MustHavePost
        Get
            If myPost Is Nothing Then myPost = New MustHavePost()
            Return myPost
        End Get
    End Property


    Private myOsVersion As OsVersion
    ReadOnly Property OsVersion() As OsVersion
        Get
            If myOsVersion Is Nothing Then myOsVersion = New OsVersion()
            Return myOsVersion
        End Get
    End Property

    ReadOnly Property IsSwitchUser() As Boolean
        Get
            Return OsVersion.IsSwitchUser
        End Get
    End Property


    Public myWLANhandle As IntPtr = IntPtr.Zero
    Private WLANhandleHasBeenAsked As Boolean
    ReadOnly Property WLANhandle() As IntPtr
        Get
            ' The open is tried only on the first read. After that, the handle is returned as the
            ' call left it, which is IntPtr.Zero if it was never filled.
            If WLANhandleHasBeenAsked = False Then
                WLANhandleHasBeenAsked = True
                ' Requests client version 2 on systems ranked above Win2k3 and version 1
                ' otherwise. The version actually agreed is written to NegotiatedVersion.
                If OsVersion.IsSwitchUser = True Then
                    WindowsApi.WlanOpenHandle(2UI, IntPtr.Zero, NegotiatedVersion, myWLANhandle)
                Else
                    WindowsApi.WlanOpenHandle(1UI, IntPtr.Zero, NegotiatedVersion, myWLANhandle)
                End If
            End If
            Return myWLANhandle
        End Get
    End Property
    Public NegotiatedVersion As UInteger

    Dim myWlanInterfaces As List(Of AddInterfaceEntry)
    ReadOnly Property WlanInterfaces() As List(Of AddInterfaceEntry)
        Get
            ' The list is built once from the handle. An empty list makes WLANadapter Nothing and
            ' IsWireless False.
            If myWlanInterfaces Is Nothing Then myWlanInterfaces = New ApiWlanInterfaces(WLANhandle).Handle
            Return myWlanInterfaces
        End Get
    End Property

    Dim myWLANadapter As AddInterfaceEntry
    ReadOnly Property WLANadapter() As AddInterfaceEntry
        Get
            If myWLANadapter Is Nothing Then
                ' Takes the first listed interface. With none, the field stays Nothing and the
                ' lookup repeats on the next read.
                If WlanInterfaces.Count > 0 Then myWLANadapter = WlanInterfaces.Item(0)
            End If
            Return myWLANadapter
        End Get

    End Property

    ReadOnly Property IsWireless() As Boolean
        Get
            Return WlanInterfaces.Count > 0
        End Get

    End Property

    Dim myInstallDateExists As Boolean

    Dim InstallDateExistsHasBeenAsked As Boolean

    ReadOnly Property InstallDateExists() As Boolean
        Get
            If InstallDateExistsHasBeenAsked = False Then
                InstallDateExistsHasBeenAsked = True
                ' Checks that the subkey exists under the current-user hive of this computer, then
                ' that the named value exists inside it; both must hold for True. The answer is
                ' cached after the first read, even when it is False.
                If Reg.SubkeyExists(ClassInstances.FSMustHave.ComputerName, NoObfAppObjects.hiveFrCurUser, NoObfAppObjects.strFrRegIsInstalled) = True Then
                    If Reg.SubkeyValueExists(ClassInstances.FSMustHave.ComputerName, NoObfAppObjects.hiveFrCurUser, NoObfAppObjects.strFrRegIsInstalled, NoObfAppObjects.strFrCheckInstalled) = True Then
                        myInstallDateExists = True
                    End If
                End If
            End If
            Return myInstallDateExists
        End Get
    End Property

End Class

Public Class MustHavePost

    Dim Stream As StreamReader

    Private ConnectedIsAsked As Boolean
    Private myIsConnected As Boolean

    ReadOnly Property IsConnected() As Boolean
        Get
            ' The reachability check runs once per instance. Later reads return the stored answer,
            ' including False after a failed request.
            If ConnectedIsAsked = False Then
                ConnectedIsAsked = True
                DoGetConnected()
            End If
            Return myIsConnected
        End Get
    End Property

    Private Sub DoGetConnected()
        Try
            ' The whole response body goes through CBool, so the service must answer with Boolean
            ' text such as True. A WebException leaves myIsConnected False.
            Stream = New StreamReader(ConnectRequest.GetResponse.GetResponseStream)
            myIsConnected = CBool(Stream.ReadToEnd)
        Catch ex As System.Net.WebException
            Exit Sub
        Finally
            ' Runs on every path, disposing the reader and with it the response stream.
            CloseStream()
        End Try

    End Sub

    Private ReadOnly Property ConnectRequest() As HttpWebRequest
        Get
            ' A new request object is created on each read, from the cached address.
            Return DirectCast(WebRequest.Create(ConnectAddress), HttpWebRequest)
        End Get
    End Property

    Dim myConnectAddress As Uri
    Private ReadOnly Property ConnectAddress() As Uri
        Get
            If myConnectAddress Is Nothing Then
                myConnectAddress = New Uri(UrlStrings.strFrUrlConnect)
            End If
            Return myConnectAddress
        End Get
    End Property


    ''' <summary>
    ''' Exceptions of any type are handed to ErrControl instead of reaching the caller.
    ''' </summary>
    Public Sub PostEmail(ByVal strEmail As String)
        Try
            DoPostEmail(strEmail)
        Catch ex As Exception
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

    Private Sub DoPostEmail(ByVal strEmail As String)
        ' Nothing is sent unless the connectivity check passed. The first call here may itself
        ' trigger that check.
        If Not IsConnected Then Exit Sub
        ' Only sending the request matters; the response is closed unread.
        PostRequest(strEmail).GetResponse().Close()
    End Sub

    Private ReadOnly Property PostRequest(ByVal strEmail As String) As HttpWebRequest
        Get
            Return DirectCast(WebRequest.Create(PostAddress(strEmail)), HttpWebRequest)
        End Get
    End Property

    Dim myPostAddress As Uri
    Private ReadOnly Property PostAddress(ByVal strEmail As String) As Uri
        Get
            ' Built anew on every call, for the address given. The e-mail is wrapped in double quotes.
            myPostAddress = New Uri(UrlStrings.strFrUrlPost + SystemAspx.strFrGetEmailPost + """" + strEmail + """" + SystemAspx.strFrGetToolTypePost + ClassInstances.FSToolGeneral.ProductName + SymbolsCharacter.strFrCharSpace + ClassInstances.FSMustHave.SystemVersion + SystemAspx.strFrGetToolTypeVersion + Startup.strFrAppVersion)
            Return myPostAddress
        End Get
    End Property

    ''' <summary>
    ''' Only WebException is caught here, so other exceptions reach the caller, unlike in PostEmail.
    ''' </summary>
    Public Sub PostCancel()
        Try
            DoPostCancel()
        Catch ex As WebException
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

    Private Sub DoPostCancel()
        If Not IsConnected Then Exit Sub
        CancelRequest.GetResponse().Close()
    End Sub

    Private ReadOnly Property CancelRequest() As HttpWebRequest
        Get
            Return DirectCast(WebRequest.Create(CancelAddress), HttpWebRequest)
        End Get
    End Property

    Dim myCancelAddress As Uri
    Private ReadOnly Property CancelAddress() As Uri
        Get
            ' This address carries no per-call data, so unlike PostAddress it is built once and
            ' reused.
            If myCancelAddress Is Nothing Then myCancelAddress = New Uri(UrlStrings.strFrUrlCancel + SystemAspx.strFrGetToolTypeCancel + ClassInstances.FSToolGeneral.ProductName + SymbolsCharacter.strFrCharSpace + ClassInstances.FSMustHave.SystemVersion + SystemAspx.strFrGetToolTypeVersion + Startup.strFrAppVersion)
            Return myCancelAddress
        End Get
    End Property

    Private Sub CloseStream()
        ' The reader is still Nothing when the request failed before it was created.
        If Stream Is Nothing Then Exit Sub
        Stream.Dispose()
    End Sub

End Class

Public Class OsVersion

    ''' <summary>
    ''' -1 marks the rank as not yet computed, since every OStypes value is 0 or more.
    ''' </summary>
    Private myGetOSVersion As Integer

    Public Sub New()
        myGetOSVersion = -1
    End Sub

    Public ReadOnly Property IsSwitchUser() As Boolean
        Get
            ' True for ranks 10 and above. For example, NT version 6.1 maps to Win2k8R2OrWin7,
            ' which is 11 and above Win2k3's 9.
            Return (GetOSVersion > OStypes.Win2k3)
        End Get
    End Property

    Private ReadOnly Property GetOSVersion() As Integer
        Get
            If myGetOSVersion = -1 Then myGetOSVersion = GetVersion()
            Return myGetOSVersion
        End Get
    End Property

    ''' <summary>
    ''' Maps the platform and the major and minor OS version numbers to an OStypes rank. Unlisted
    ''' combinations, such as NT 5.3 or a Win32Windows minor other than 0, 10 or 90, leave retval at
    ''' 0, WinLow. NT majors other than 3 to 6, and unknown platforms, rank WinHigh.
    ''' </summary>
    Private Function GetVersion() As Integer
        Dim c As Integer
        Dim retval As Integer
        ' Win32Windows is 95, 98 and ME.
        c = CInt(Environment.OSVersion.Platform)
        Select Case (c)
            Case PlatformID.Win32S
                retval = OStypes.Win31
            Case PlatformID.Win32Windows
                c = Environment.OSVersion.Version.Minor
                If c = 0 Then
                    retval = OStypes.Win95
                End If
                If c = 10 Then
                    retval = OStypes.Win98
                End If
                If c = 90 Then
                    retval = OStypes.WinME
                End If
            Case PlatformID.Win32NT
                c = Environment.OSVersion.Version.Major
                Select Case (c)
                    Case 3
                        retval = OStypes.NT351
                    Case 4
                        retval = OStypes.NT40
                    Case 5
                        c = Environment.OSVersion.Version.Minor
                        Select Case (c)
                            Case 0
                                retval = OStypes.Win2k
                            Case 1
                                retval = OStypes.WinXP
                            Case 2
                                retval = OStypes.Win2k3
                        End Select
                    Case 6
                        c = Environment.OSVersion.Version.Minor
                        Select Case (c)
                            Case 0
                                retval = OStypes.VistaOrWin2k8
                            Case 1
                                retval = OStypes.Win2k8R2OrWin7
                            Case 2
                                retval = OStypes.Win2k12OrWin8
                            Case 3
                                retval = OStypes.Win2k12R2OrWin81
                        End Select
                    Case Else
                        retval = OStypes.WinHigh
                End Select
            Case Else
                retval = OStypes.WinHigh
        End Select
        Return retval
    End Function

    ''' <summary>
    ''' Values rise in release order so comparisons such as "greater than Win2k3" work. Paired names
    ''' share one version number and are not told apart.
    ''' </summary>
    Public Enum OStypes
        WinLow = 0
        Win31 = 1
        Win95 = 2
        Win98 = 3
        WinME = 4
        NT351 = 5
        NT40 = 6
        Win2k = 7
        WinXP = 8
        Win2k3 = 9
        VistaOrWin2k8 = 10
        Win2k8R2OrWin7 = 11
        Win2k12OrWin8 = 12
        Win2k12R2OrWin81 = 13
        WinHigh = 14
    End Enum


End Class
