'------------------------------------------------------------------------------
' My.Settings: the program's user-scoped settings and their defaults.
'------------------------------------------------------------------------------

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        'Saves the settings when the application shuts down (SaveMySettingsOnExit).
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property min() As Integer
            Get
                Return CType(Me("min"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("min") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property hour() As Integer
            Get
                Return CType(Me("hour"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("hour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property warningtime() As Integer
            Get
                Return CType(Me("warningtime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("warningtime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property warningtime2() As Integer
            Get
                Return CType(Me("warningtime2"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("warningtime2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property min1() As Integer
            Get
                Return CType(Me("min1"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("min1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property hour1() As Integer
            Get
                Return CType(Me("hour1"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("hour1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property logoff() As Integer
            Get
                Return CType(Me("logoff"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("logoff") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property quotaon() As Integer
            Get
                Return CType(Me("quotaon"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("quotaon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property mintime() As Integer
            Get
                Return CType(Me("mintime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("mintime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property timewindowwarning() As Integer
            Get
                Return CType(Me("timewindowwarning"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("timewindowwarning") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property smin() As Integer
            Get
                Return CType(Me("smin"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("smin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property shour() As Integer
            Get
                Return CType(Me("shour"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("shour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property swmin() As Integer
            Get
                Return CType(Me("swmin"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("swmin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property swhour() As Integer
            Get
                Return CType(Me("swhour"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("swhour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property timewindowleft() As Integer
            Get
                Return CType(Me("timewindowleft"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("timewindowleft") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property automatic() As Boolean
            Get
                Return CType(Me("automatic"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("automatic") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property enabled() As Boolean
            Get
                Return CType(Me("enabled"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("enabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property overtime() As Boolean
            Get
                Return CType(Me("overtime"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("overtime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property onlinemode() As Boolean
            Get
                Return CType(Me("onlinemode"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("onlinemode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property disableautopause() As Boolean
            Get
                Return CType(Me("disableautopause"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("disableautopause") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property firstrun() As Boolean
            Get
                Return CType(Me("firstrun"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("firstrun") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property tooltips() As Boolean
            Get
                Return CType(Me("tooltips"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("tooltips") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property newpass() As Boolean
            Get
                Return CType(Me("newpass"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("newpass") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property usesysbrowser() As Boolean
            Get
                Return CType(Me("usesysbrowser"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("usesysbrowser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property resume1() As Boolean
            Get
                Return CType(Me("resume1"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("resume1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property onlineover() As Boolean
            Get
                Return CType(Me("onlineover"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("onlineover") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property warned() As Boolean
            Get
                Return CType(Me("warned"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("warned") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property killtaskmgretc() As Boolean
            Get
                Return CType(Me("killtaskmgretc"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("killtaskmgretc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("01/01/2000 00:00:00")> _
        Public Property timewindowstart() As Date
            Get
                Return CType(Me("timewindowstart"), Date)
            End Get
            Set(ByVal value As Date)
                Me("timewindowstart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("01/01/2000 00:00:00")> _
        Public Property timewindowend() As Date
            Get
                Return CType(Me("timewindowend"), Date)
            End Get
            Set(ByVal value As Date)
                Me("timewindowend") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("01/01/2000 00:00:00")> _
        Public Property day() As Date
            Get
                Return CType(Me("day"), Date)
            End Get
            Set(ByVal value As Date)
                Me("day") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property password() As String
            Get
                Return CType(Me("password"), String)
            End Get
            Set(ByVal value As String)
                Me("password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property customfile() As String
            Get
                Return CType(Me("customfile"), String)
            End Get
            Set(ByVal value As String)
                Me("customfile") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.DravaNix.My.MySettings
            Get
                Return Global.DravaNix.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
