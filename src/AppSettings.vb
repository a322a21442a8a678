' The app's settings, kept in the phone's isolated storage: each get reads them from
' IsolatedStorageSettings.ApplicationSettings, each set stores them there and saves them.
Public Class AppSettings
    Private settings As IsolatedStorageSettings = IsolatedStorageSettings.ApplicationSettings

    ' MinValue means that no date has been saved.
    Public ReadOnly LastMenstruationSettingDefault As Date = DateTime.MinValue
    Public ReadOnly ListBoxSettingDefault As Integer = 0

    Public Property LastMenstruationSetting As Date
        Get
            Return GetValueOrDefault("LastMenstruationSetting", LastMenstruationSettingDefault)
        End Get
        Set(value As Date)
            AddOrUpdateValue("LastMenstruationSetting", value)
        End Set
    End Property

    Public Property ListBoxSetting As Integer
        Get
            Return GetValueOrDefault("ListBoxSetting", ListBoxSettingDefault)
        End Get
        Set(value As Integer)
            AddOrUpdateValue("ListBoxSetting", value)
        End Set
    End Property

    Private Function GetValueOrDefault(key As String, defaultValue As Object) As Object
        Dim value As Object = Nothing
        Return If(settings.TryGetValue(key, value), value, defaultValue)
    End Function

    Private Sub AddOrUpdateValue(key As String, value As Object)
        settings(key) = value
        settings.Save()
    End Sub
End Class
