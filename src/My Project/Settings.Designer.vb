Namespace My

    ''' <summary>
    ''' The program's application settings, kept in its .config file.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString)> _
        Public ReadOnly Property CyrofenInventoryManager_SMConnectionString() As String
            Get
                Return CType(Me("CyrofenInventoryManager_SMConnectionString"), String)
            End Get
        End Property
    End Class

End Namespace
