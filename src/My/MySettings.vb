Option Strict On
Option Explicit On


Namespace My

    ''' <summary>
    ''' The program's user settings, with their defaults; app.config declares their section. They
    ''' are saved when the program shuts down while My.Application.SaveMySettingsOnExit is set.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' The single shared instance, wrapped by ApplicationSettingsBase.Synchronized so that
        ''' calls from several threads are serialized; Default and My.Settings both hand out this
        ''' one object, so a value set through either is the value that Save writes.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        ''' <summary>
        ''' Set on the first read of Default so that the shutdown handler is attached only once;
        ''' without it, each read would add another handler and the settings would be saved once per
        ''' read at shutdown.
        ''' </summary>
        Private Shared addedHandler As Boolean

        ''' <summary>
        ''' Saves through My.Settings, which is this same instance; because the handler is attached
        ''' inside Default, settings that were never read through Default or My.Settings are never
        ''' saved here.
        ''' </summary>
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        ''' <summary>
        ''' Mono writes a setting that is still at its default as empty; giving each setting its own
        ''' value again has it written as it is.
        ''' </summary>
        Protected Overrides Sub OnSettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs)
            For Each value As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
            ' The values are reassigned before the base call, which raises SettingsSaving, so any
            ' handler of that event already sees them marked as changed.
            MyBase.OnSettingsSaving(sender, e)
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    addedHandler = True
                    AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                End If
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Each property reads and writes through the indexer under its own name, and that name
        ''' must match the property name exactly; the tests' MySettings.Default(setting) assignments
        ''' rely on this too. User scope means Save writes the value to the user's settings file,
        ''' not to app.config.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\PolyScheduler\Processed")> _
        Public Property ProcessedFolder() As String
            Get
                Return CType(Me("ProcessedFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("ProcessedFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\PolyScheduler\Schedule")> _
        Public Property ScheduleFolder() As String
            Get
                Return CType(Me("ScheduleFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("ScheduleFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\PolyScheduler\Scripts")> _
        Public Property ScriptFolder() As String
            Get
                Return CType(Me("ScriptFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("ScriptFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\PolyScheduler\Failed")> _
        Public Property FailedFolder() As String
            Get
                Return CType(Me("FailedFolder"), String)
            End Get
            Set(ByVal value As String)
                Me("FailedFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\PolyScheduler\Config")> _
        Public Property ConfigPath() As String
            Get
                Return CType(Me("ConfigPath"), String)
            End Get
            Set(ByVal value As String)
                Me("ConfigPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("yyyy-mm-dd")> _
        Public Property DATEFORMAT() As String
            Get
                Return CType(Me("DATEFORMAT"), String)
            End Get
            Set(ByVal value As String)
                Me("DATEFORMAT") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets callers write My.Settings; reading it goes through Default, so it also
    ''' attaches the shutdown save.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.PolyScheduler.My.MySettings
            Get
                Return Global.PolyScheduler.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
