' Contract for objects whose settings are held in a replaceable PersistingStringCache.
Option Explicit On
Option Strict On


Imports SOLVERIX.Core.Extensions.PersistedCacheProvider

Namespace Data

	Public Interface IPersistSettings

		Property PersistedSettings() As PersistingStringCache

	End Interface

End Namespace
