Namespace My

    ' The user settings of Learnhelper, each with its default value.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        ' Under Mono, Save writes values still at their default as empty and can drop set values;
        ' assigning every value once before saving makes it write all of them.
        Private Sub MySettings_SettingsSaving(sender As Object, e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Setting As Global.System.Configuration.SettingsProperty In Properties
                Me(Setting.Name) = Me(Setting.Name)
            Next
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property StatAccepted() As Boolean
            Get
                Return CType(Me("StatAccepted"), Boolean)
            End Get
            Set
                Me("StatAccepted") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FileLocation() As String
            Get
                Return CType(Me("FileLocation"), String)
            End Get
            Set
                Me("FileLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("none")> _
        Public Property UserAuthorName() As String
            Get
                Return CType(Me("UserAuthorName"), String)
            End Get
            Set
                Me("UserAuthorName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Statistic.lhstat")> _
        Public Property StatFileName() As String
            Get
                Return CType(Me("StatFileName"), String)
            End Get
            Set
                Me("StatFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("OptionStatistic.lhstat")> _
        Public Property OptionStatFileName() As String
            Get
                Return CType(Me("OptionStatFileName"), String)
            End Get
            Set
                Me("OptionStatFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("MixedStatistic.lhstat")> _
        Public Property MixedStatFileName() As String
            Get
                Return CType(Me("MixedStatFileName"), String)
            End Get
            Set
                Me("MixedStatFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("BriefingIDs.lhstat")> _
        Public Property BriefingIDsFilename() As String
            Get
                Return CType(Me("BriefingIDsFilename"), String)
            End Get
            Set
                Me("BriefingIDsFilename") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")> _
        Public Property LastStatisticSent() As Date
            Get
                Return CType(Me("LastStatisticSent"), Date)
            End Get
            Set
                Me("LastStatisticSent") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property FullScreen() As Boolean
            Get
                Return CType(Me("FullScreen"), Boolean)
            End Get
            Set
                Me("FullScreen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property CaseSensitive() As Boolean
            Get
                Return CType(Me("CaseSensitive"), Boolean)
            End Get
            Set
                Me("CaseSensitive") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property TimeLimit() As Boolean
            Get
                Return CType(Me("TimeLimit"), Boolean)
            End Get
            Set
                Me("TimeLimit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property TimeLimitAmount() As Integer
            Get
                Return CType(Me("TimeLimitAmount"), Integer)
            End Get
            Set
                Me("TimeLimitAmount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("20")> _
        Public Property TestModeQuestionCount() As Integer
            Get
                Return CType(Me("TestModeQuestionCount"), Integer)
            End Get
            Set
                Me("TestModeQuestionCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property UpdateOpenWebsite() As Boolean
            Get
                Return CType(Me("UpdateOpenWebsite"), Boolean)
            End Get
            Set
                Me("UpdateOpenWebsite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property LHJumpMax() As Integer
            Get
                Return CType(Me("LHJumpMax"), Integer)
            End Get
            Set
                Me("LHJumpMax") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserCountry() As String
            Get
                Return CType(Me("UserCountry"), String)
            End Get
            Set
                Me("UserCountry") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserSchool() As String
            Get
                Return CType(Me("UserSchool"), String)
            End Get
            Set
                Me("UserSchool") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property UserLevel() As String
            Get
                Return CType(Me("UserLevel"), String)
            End Get
            Set
                Me("UserLevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/")> _
        Public Property CompanyWebsite() As String
            Get
                Return CType(Me("CompanyWebsite"), String)
            End Get
            Set
                Me("CompanyWebsite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("entwickler@localhost")> _
        Public Property CompanyMail() As String
            Get
                Return CType(Me("CompanyMail"), String)
            End Get
            Set
                Me("CompanyMail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/update?version=%VERSION%&pc=%PCNAME%&user=%USERNAME%")> _
        Public Property UpdateServer() As String
            Get
                Return CType(Me("UpdateServer"), String)
            End Get
            Set
                Me("UpdateServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/%ACTION%?version=%VERSION%&pc=%PCNAME%&user=%USERNAME%")> _
        Public Property StatisticServer() As String
            Get
                Return CType(Me("StatisticServer"), String)
            End Get
            Set
                Me("StatisticServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/store/%ACTION%?version=%VERSION%&pc=%PCNAME%&user=%USERNAME%&country=%COUNTRY%&school=%SCHOOL%&level=%LEVEL%&subject=%SUBJECT%&name=%NAME%&author=%AUTHOR%&description=%DESCRIPTION%")> _
        Public Property StoreServer() As String
            Get
                Return CType(Me("StoreServer"), String)
            End Get
            Set
                Me("StoreServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/briefing?version=%VERSION%&pc=%PCNAME%&user=%USERNAME%")> _
        Public Property BriefingServer() As String
            Get
                Return CType(Me("BriefingServer"), String)
            End Get
            Set
                Me("BriefingServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/feedback?version=%VERSION%&pc=%PCNAME%&user=%USERNAME%")> _
        Public Property FeedbackServer() As String
            Get
                Return CType(Me("FeedbackServer"), String)
            End Get
            Set
                Me("FeedbackServer") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Learnhelper.My.MySettings
            Get
                Return Global.Learnhelper.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
