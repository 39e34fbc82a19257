' Contract for objects that expose a PersistingDataCache and a flag switching its persistence.
Option Explicit On
Option Strict On


Namespace Core.Extensions.PersistedCacheProvider




	Public Interface IPersistCache

		Property PersistCache() As Boolean

		ReadOnly Property PersistedCache() As PersistingDataCache


	End Interface
End Namespace
