Namespace My
    Partial Friend NotInheritable Class MySettings
        ''' <summary>Where 在线搜索模板 lists and downloads templates (*.TIS).</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://templates.example/adminpjt/upload/artpic/")>
        Public ReadOnly Property 模板下载地址() As String
            Get
                ' The value is read by its key from the settings store: the application config
                ' file's value if it gives one, otherwise the default above. Application scope
                ' makes it read-only while the program runs.
                Return CType(Me("模板下载地址"), String)
            End Get
        End Property

        ''' <summary>Where 共享我的模板 uploads a template.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("ftp://203.0.113.4/httpdocs/UploadTIS/")>
        Public ReadOnly Property 模板上传地址() As String
            Get
                ' This is looked up the same way under its own key, so changing the download
                ' address leaves this one as it is.
                Return CType(Me("模板上传地址"), String)
            End Get
        End Property
    End Class
End Namespace
