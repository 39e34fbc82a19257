''' <summary>
''' Registers a file extension for the current user, so that files of that type open with the program.
''' </summary>
Public Class FileTypeRegistrar
    Public FullPath As String
    Public FileExtension As String
    Public ContentType As String
    Public IconIndex As Integer
    Public IconPath As String
    Public ProperName As String

    Public Sub CreateType()
        ' The program ID joins ProperName and FileExtension, so "App" and "ads" give "App.ads";
        ' FileExtension is given without its dot, since "." is added below.
        Dim progId As String = ProperName & "." & FileExtension
        ' Keys under the current user's Software\Classes are written, and CreateSubKey opens keys
        ' that already exist, so running this again overwrites the values.
        Using classes As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Classes")
            Using ext As Microsoft.Win32.RegistryKey = classes.CreateSubKey("." & FileExtension)
                ext.SetValue("", progId)
                ext.SetValue("Content Type", ContentType)
            End Using
            Using prog As Microsoft.Win32.RegistryKey = classes.CreateSubKey(progId)
                prog.SetValue("", ContentType)
                ' An IconPath of "C:\x.exe" with IconIndex 0 gives "C:\x.exe,0".
                prog.CreateSubKey("DefaultIcon").SetValue("", IconPath & "," & IconIndex)
                ' The program path and %1 are both quoted, so paths with spaces arrive as single
                ' arguments.
                prog.CreateSubKey("shell\open\command").SetValue("", Chr(34) & FullPath & Chr(34) & " " & Chr(34) & "%1" & Chr(34))
            End Using
        End Using
    End Sub
End Class
