Public Class ToolGeneral
    Inherits System.Configuration.ApplicationSettingsBase

    Private myAppVersion As String
    Private myHelpStart As String
    Private myReleaseDate As String

    Private Sub MyApp()
        AppVersion = Startup.strFrAppVersion
    End Sub

    ''' <summary>
    ''' An exception in either step is reported through ErrControl and not rethrown, so the instance
    ''' is still created; if MyApp fails, SharedInfo never runs and the settings keep their default
    ''' "My Application".
    ''' </summary>
    Public Sub New()
        Try
            Call MyApp()
            Call SharedInfo()
        Catch ex As Exception
            'Call error handling
            Call New ErrControl(ex).FormErCon()
        End Try
    End Sub

    Private Sub SharedInfo()
        ProductName = Startup.FrToolName
        Title = Startup.FrToolName
        ReleaseDate = Startup.strFrversionDate
        Copyright = My.Application.Info.Copyright
    End Sub

    <Global.System.Configuration.SettingsSerializeAsAttribute(System.Configuration.SettingsSerializeAs.String), _
     Global.System.Configuration.DefaultSettingValueAttribute("My Application"), _
     Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Configuration.SettingsDescriptionAttribute("The applications title.")> _
    Public Property Title() As String
        Get
            ' The stored value has no prefix, but the getter adds strFrMiscSpace on every read, so
            ' writing a read value back would add it twice.
            Return MiscStrings.strFrMiscSpace & Me("Title").ToString
        End Get
        Set(ByVal value As String)
            Me("Title") = value
        End Set
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Configuration.SettingsSerializeAsAttribute(System.Configuration.SettingsSerializeAs.String), _
     Global.System.Configuration.DefaultSettingValueAttribute("My Application"), _
     Global.System.Configuration.SettingsDescriptionAttribute("The applications name.")> _
    Public Property ProductName() As String
        Get
            Return Me("ProductName").ToString
        End Get
        Set(ByVal value As String)
            Me("ProductName") = value
        End Set
    End Property

    <Global.System.Configuration.SettingsSerializeAsAttribute(System.Configuration.SettingsSerializeAs.String), _
     Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Configuration.SettingsDescriptionAttribute("The applications copyright."), _
     Global.System.Configuration.DefaultSettingValueAttribute("My Application")> _
    Public Property Copyright() As String
        Get
            Return Me("Copyright").ToString
        End Get
        Set(ByVal value As String)
            Me("Copyright") = value
        End Set
    End Property

    ''' <summary>
    ''' AppVersion, HelpStart and ReleaseDate are ordinary fields rather than settings, so they are
    ''' not part of the settings store.
    ''' </summary>
    Property AppVersion() As String
        Set(ByVal value As String)
            myAppVersion = value
        End Set
        Get
            Return myAppVersion
        End Get
    End Property

    Property HelpStart() As String
        Set(ByVal value As String)
            myHelpStart = value
        End Set
        Get
            Return myHelpStart
        End Get
    End Property

    Property ReleaseDate() As String
        Set(ByVal value As String)
            myReleaseDate = value
        End Set
        Get
            Return myReleaseDate
        End Get
    End Property

End Class
