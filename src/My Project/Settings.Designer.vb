Namespace My

    ''' <summary>
    ''' The user settings of BelveTia (see Settings.settings).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        ' Mono saves a setting that still holds its default as an empty value: each is assigned its own value first.
        Private Sub MySettings_SettingsSaving(sender As Object, e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Setting As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                Me(Setting.Name) = Setting.PropertyValue
            Next
        End Sub

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("1")>
        Public Property ValueFromSensor As String
            Get
                Return CType(Me("ValueFromSensor"), String)
            End Get
            Set
                Me("ValueFromSensor") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("0")>
        Public Property Handshake As Integer
            Get
                Return CType(Me("Handshake"), Integer)
            End Get
            Set
                Me("Handshake") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("4800")>
        Public Property BaudRate As Integer
            Get
                Return CType(Me("BaudRate"), Integer)
            End Get
            Set
                Me("BaudRate") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("2")>
        Public Property Parity As Integer
            Get
                Return CType(Me("Parity"), Integer)
            End Get
            Set
                Me("Parity") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("7")>
        Public Property DataBits As Integer
            Get
                Return CType(Me("DataBits"), Integer)
            End Get
            Set
                Me("DataBits") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("2")>
        Public Property StopBits As Integer
            Get
                Return CType(Me("StopBits"), Integer)
            End Get
            Set
                Me("StopBits") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("0")>
        Public Property LastNominalValue As String
            Get
                Return CType(Me("LastNominalValue"), String)
            End Get
            Set
                Me("LastNominalValue") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("0")>
        Public Property UpperTolerance As String
            Get
                Return CType(Me("UpperTolerance"), String)
            End Get
            Set
                Me("UpperTolerance") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("0")>
        Public Property LowerTolerance As String
            Get
                Return CType(Me("LowerTolerance"), String)
            End Get
            Set
                Me("LowerTolerance") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("E")>
        Public Property FeatureName As String
            Get
                Return CType(Me("FeatureName"), String)
            End Get
            Set
                Me("FeatureName") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("Home")>
        Public Property LastActivPanel As String
            Get
                Return CType(Me("LastActivPanel"), String)
            End Get
            Set
                Me("LastActivPanel") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("53")>
        Public Property LastAxis As String
            Get
                Return CType(Me("LastAxis"), String)
            End Get
            Set
                Me("LastAxis") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("0")>
        Public Property DataReadingType As Integer
            Get
                Return CType(Me("DataReadingType"), Integer)
            End Get
            Set
                Me("DataReadingType") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("42")>
        Public Property LastFeatureType As Integer
            Get
                Return CType(Me("LastFeatureType"), Integer)
            End Get
            Set
                Me("LastFeatureType") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("10")>
        Public Property LanguageName As String
            Get
                Return CType(Me("LanguageName"), String)
            End Get
            Set
                Me("LanguageName") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("72")>
        Public Property Unit As Integer
            Get
                Return CType(Me("Unit"), Integer)
            End Get
            Set
                Me("Unit") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("False")>
        Public Property WithMechanicalButton As Boolean
            Get
                Return CType(Me("WithMechanicalButton"), Boolean)
            End Get
            Set
                Me("WithMechanicalButton") = Value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
