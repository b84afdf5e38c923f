Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The library's user settings: the curve window's three chosen quantities (-1 an empty slot)
    ''' and the calibration page's tolerances around each reference value.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Series0() As Integer
            Get
                Return CType(Me("Series0"), Integer)
            End Get
            Set
                Me("Series0") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1")>
        Public Property Series1() As Integer
            Get
                Return CType(Me("Series1"), Integer)
            End Get
            Set
                Me("Series1") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1")>
        Public Property Series2() As Integer
            Get
                Return CType(Me("Series2"), Integer)
            End Get
            Set
                Me("Series2") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5")>
        Public Property MainVolts() As Decimal
            Get
                Return CType(Me("MainVolts"), Decimal)
            End Get
            Set
                Me("MainVolts") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5")>
        Public Property GenVolts() As Decimal
            Get
                Return CType(Me("GenVolts"), Decimal)
            End Get
            Set
                Me("GenVolts") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public Property LoadVolts() As Decimal
            Get
                Return CType(Me("LoadVolts"), Decimal)
            End Get
            Set
                Me("LoadVolts") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("5")>
        Public Property SensorVolts() As Decimal
            Get
                Return CType(Me("SensorVolts"), Decimal)
            End Get
            Set
                Me("SensorVolts") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property BatVolts() As Decimal
            Get
                Return CType(Me("BatVolts"), Decimal)
            End Get
            Set
                Me("BatVolts") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.HGM8140S.My.MySettings
            Get
                Return Global.HGM8140S.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
