' Contract for objects that can be asked to open a link given as a string.
Namespace Core
	Public Interface ICanOpenLinks

		Sub OpenLink(ByVal URL As String)

	End Interface
End Namespace
