Imports SOLVERIX.Core.Structure

Public Interface iEnableable

	Property Enabled As Boolean

	''' <summary>
	''' Sender is typed SOLVERIXObject, so only that type can be passed as sender.
	''' </summary>
	Event SOLVERIX_EnabledChanged(ByVal sender As SOLVERIXObject, ByVal e As EventArgs)

End Interface
