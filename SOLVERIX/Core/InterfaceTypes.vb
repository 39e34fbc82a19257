' The types this library's interfaces name in their signatures; nothing uses a member of them.
Namespace Core.SOLVERIXEventArgs
    Public Class StringChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class ParentRequestedEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace Core.Extensions.PersistedCacheProvider
    Public Class PersistingDataCache
    End Class

    Public Class PersistingStringCache
    End Class
End Namespace

Namespace Core.Serialization
    Public Class SerializableKeyValueCollection
    End Class
End Namespace

Namespace Core.Structure
    Public Class Settings
    End Class

    Public Class SOLVERIXObject
    End Class
End Namespace
