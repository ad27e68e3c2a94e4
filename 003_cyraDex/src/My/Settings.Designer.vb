Namespace My

    ''' <summary>
    ''' The back office's application settings: the address of the member web service
    ''' (MemberWebSvc.Service1), on this machine unless the .config file says otherwise.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8092/Service1.asmx")>
        Public ReadOnly Property mPosBack_localhost_Service1() As String
            Get
                Return CType(Me("mPosBack_localhost_Service1"), String)
            End Get
        End Property
    End Class

End Namespace
