Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>The temperature unit at start (℃ or K).</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("℃")>
        Public Property _sTunit() As String
            Get
                Return CType(Me("_sTunit"), String)
            End Get
            Set
                Me("_sTunit") = Value
            End Set
        End Property

        ''' <summary>The pressure unit at start (kPa or MPa).</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("MPa")>
        Public Property _sPunit() As String
            Get
                Return CType(Me("_sPunit"), String)
            End Get
            Set
                Me("_sPunit") = Value
            End Set
        End Property

        ''' <summary>The basis at start (kg for mass, else molar).</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("kg")>
        Public Property _sEunit() As String
            Get
                Return CType(Me("_sEunit"), String)
            End Get
            Set
                Me("_sEunit") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.RCycle3X.My.MySettings
            Get
                Return Global.RCycle3X.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
