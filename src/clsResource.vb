''' <summary>
''' Report templates: jConfigPath &amp; &lt;name&gt;.dtf, an XML file of one element per setting
''' (AppSettings.WriteXml) holding RepSetting and the report fields of MySetting.
''' </summary>
Public Class clsResource

    ''' <summary>
    ''' Reads the template MySetting.TemplateName into RepSetting and MySetting. A missing or
    ''' unreadable template leaves the current values.
    ''' </summary>
    Public Sub GetReportSettings()
        AppSettings.ReadXml(jConfigPath & MySetting.TemplateName & ".dtf", RepSetting, MySetting)
    End Sub

    Public Sub SaveReportSettings()
        Try
            IO.Directory.CreateDirectory(jConfigPath)
            AppSettings.WriteXml(jConfigPath & MySetting.TemplateName & ".dtf", MySetting, AppSettings.ReportFields, RepSetting)
        Catch ex As Exception
            ErrorHandle("Cannot save the report template '" & MySetting.TemplateName & "'.", ex.Message, "SaveReportSettings")
        End Try
    End Sub

End Class
