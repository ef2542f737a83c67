Imports System.Configuration

Namespace My

    ''' <summary>The user's connection settings, which the DBServer wizard sets and saves.</summary>
    Friend NotInheritable Class MySettings
        Inherits ApplicationSettingsBase

        ''' <summary>
        ''' One shared instance, wrapped by SettingsBase.Synchronized so access to its values is
        ''' locked; the module below hands it out as My.Settings, so the wizard's writes and the
        ''' start's reads meet in the same object.
        ''' </summary>
        Public Shared ReadOnly [Default] As MySettings = CType(Synchronized(New MySettings), MySettings)

        ' Mono saves a setting still at its default as an empty value, so each is set to itself first.
        Public Overrides Sub Save()
            For Each value As SettingsPropertyValue In PropertyValues
                ' Assigning each value back marks it dirty, so the base Save writes all five
                ' settings, including any still at its default.
                value.PropertyValue = value.PropertyValue
            Next
            ' The base Save runs only after the loop, since it writes the values as they stand
            ' when it is called.
            MyBase.Save()
        End Sub

        ''' <summary>
        ''' User scope lets each user's saved value override this default, and Save can write it;
        ''' every setting is text and goes into the connection string.
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("localhost")> _
        Public Property SERVER() As String
            Get
                ' The value comes from the base indexer by the setting's name; CStr turns it back
                ' into text.
                Return CStr(Me("SERVER"))
            End Get
            Set(ByVal value As String)
                Me("SERVER") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("zendanor_finger")> _
        Public Property DB() As String
            Get
                Return CStr(Me("DB"))
            End Get
            Set(ByVal value As String)
                Me("DB") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("pendrive")> _
        Public Property USER() As String
            Get
                Return CStr(Me("USER"))
            End Get
            Set(ByVal value As String)
                Me("USER") = value
            End Set
        End Property

        <UserScopedSetting(), DefaultSettingValue("pendrive")> _
        Public Property PASSWORD() As String
            Get
                Return CStr(Me("PASSWORD"))
            End Get
            Set(ByVal value As String)
                Me("PASSWORD") = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text because the connection string is joined from strings, e.g. port=3306.
        ''' </summary>
        <UserScopedSetting(), DefaultSettingValue("3306")> _
        Public Property PORT() As String
            Get
                Return CStr(Me("PORT"))
            End Get
            Set(ByVal value As String)
                Me("PORT") = value
            End Set
        End Property

    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                ' Every My.Settings call returns this one Default, never a new instance.
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
