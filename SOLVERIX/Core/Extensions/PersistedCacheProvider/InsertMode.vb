' Three insert behaviours; OverwriteCreate has value zero, so it is the default.
Option Explicit On
Option Strict On


Namespace Core.Extensions.PersistedCacheProvider

    Public Enum InsertMode
        OverwriteCreate
        IgnoreIfExists
        ThrowErrorIfExists
    End Enum

End Namespace
