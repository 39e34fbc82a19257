' Contract for a project item with an ID and a file name that raises events when its file changes
' or it is being deleted.
Namespace Core
	Public Interface IProjectItem

		ReadOnly Property ProjectItemID As String

		ReadOnly Property FileName As String


		Event SOLVERIX_FileChanged(ByVal sender As Core.IProjectItem, ByVal e As EventArgs)
		Event SOLVERIX_Deleting(ByVal sender As Core.IProjectItem, ByVal e As EventArgs)
	End Interface
End Namespace
