' The address of the licence and update service. It points at this machine; no real host is named.
Namespace My
    Partial Friend NotInheritable Class MySettings
        <Global.System.Configuration.ApplicationScopedSetting(),
         Global.System.Configuration.DefaultSettingValue("http://127.0.0.1:5080/")>
        Public ReadOnly Property DalleVexServer As String
            Get
                Return CType(Me("DalleVexServer"), String)
            End Get
        End Property
    End Class
End Namespace
