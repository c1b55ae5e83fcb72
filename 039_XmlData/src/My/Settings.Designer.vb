Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>URL of the XML 130 registration service (SrvDangKyKCB.SRVDangKy); here the stand-in stubs/DangKyXml130 on this machine.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8766/SRVDangKy.asmx")>
        Public ReadOnly Property XmlData_SrvDangKyKCB_SRVDangKy() As String
            Get
                Return CType(Me("XmlData_SrvDangKyKCB_SRVDangKy"), String)
            End Get
        End Property
    End Class
End Namespace
