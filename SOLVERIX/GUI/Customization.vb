Namespace GUI

    ''' <summary>
    ''' The look and the user's choices of the program. Themes are the Krypton palette files (*.xml) in the
    ''' Themes folder of the program folder; the chosen one is kept in the user's settings file.
    ''' </summary>
    Public NotInheritable Class Customization

        Public Shared Event SOLVERIX_ThemeChanged(ByVal sender As Customization, ByVal e As EventArgs)
        Public Shared ReadOnly SupportURL As String = "mailto:support@licensing.example"
        Private Shared ReadOnly ThemeFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Themes")

        Public Shared ReadOnly Property ApplicationIcon As Icon
            Get
                Return Icon.ExtractAssociatedIcon(Application.ExecutablePath)
            End Get
        End Property

        Public Shared ReadOnly Property ThemesInstalled As IEnumerable(Of String)
            Get
                If Not IO.Directory.Exists(ThemeFolder) Then Return New String() {}
                Return IO.Directory.GetFiles(ThemeFolder, "*.xml").Select(Function(f) IO.Path.GetFileNameWithoutExtension(f)).OrderBy(Function(n) n).ToList()
            End Get
        End Property

        Public Shared Property ThemeScheme As String
            Get
                Return UserSettings.Value("ThemeScheme", "")
            End Get
            Set(ByVal value As String)
                If value = ThemeScheme Then Return
                UserSettings.SetValue("ThemeScheme", value)
                RaiseEvent SOLVERIX_ThemeChanged(Nothing, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' The palette file of the named theme, or of the current ThemeScheme when name is empty.
        ''' </summary>
        Public Shared Function ThemeFileName(ByVal name As String) As String
            Return IO.Path.Combine(ThemeFolder, If(name = "", ThemeScheme, name) & ".xml")
        End Function

        Public Shared Property MaxRecentDocuments As Integer
            Get
                Return CInt(UserSettings.Value("MaxRecentDocuments", "10"))
            End Get
            Set(ByVal value As Integer)
                UserSettings.SetValue("MaxRecentDocuments", value.ToString())
            End Set
        End Property

    End Class

End Namespace
