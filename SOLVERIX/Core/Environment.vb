Namespace Core

    Public NotInheritable Class Environment

        Public Shared Property TemplatePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates")

        ''' <summary>
        ''' The name the user chose (kept in the user's settings file), at first the login name.
        ''' </summary>
        Public Shared Property UserName As String
            Get
                Return UserSettings.Value("UserName", System.Environment.UserName)
            End Get
            Set(ByVal value As String)
                UserSettings.SetValue("UserName", value)
            End Set
        End Property

    End Class

End Namespace
