' The one settings file of the user that keeps what must last across starts (theme, user name, recent documents).
Friend Module UserSettings
    ''' <summary>
    ''' Save creates the product folder under ApplicationData when it doesn't exist yet.
    ''' </summary>
    Friend ReadOnly FileName As String = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.ProductName, "Settings.xml")
    ''' <summary>
    ''' Loaded once, when the module is first used; reads and writes work on this in-memory tree
    ''' until Save writes it out.
    ''' </summary>
    Friend ReadOnly Values As XElement = Load()

    Private Function Load() As XElement
        If IO.File.Exists(FileName) Then
            Try
                Return XElement.Load(FileName)
            Catch ex As Exception
                Common.SOLVERIXLog.TraceException("UserSettings", ex, 0, FileName)
            End Try
        End If
        Return New XElement("Settings")
    End Function

    Friend Function Value(name As String, defaultValue As String) As String
        Dim element = Values.Element(name)
        ' Only a missing element gives the default; an element that exists but is empty gives "".
        Return If(element Is Nothing, defaultValue, element.Value)
    End Function

    Friend Sub SetValue(name As String, newValue As String)
        ' Passing Nothing removes the element, so later reads fall back to their defaults.
        Values.SetElementValue(name, newValue)
    End Sub

    Friend Sub Save()
        Try
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FileName))
            Values.Save(FileName)
        Catch ex As Exception
            ' The failure is only logged; callers are not told that nothing was saved.
            Common.SOLVERIXLog.TraceException("UserSettings", ex, 0, FileName)
        End Try
    End Sub
End Module
