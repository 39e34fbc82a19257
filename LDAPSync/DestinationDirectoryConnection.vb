''' <summary>
''' Adds no members of its own, so it behaves exactly like DirectoryConnection.
''' </summary>
Public Class DestinationDirectoryConnection
    Inherits DirectoryConnection

End Class
