' Contract for a hierarchy node with a string ID whose parent lookup runs through a
' ParentRequested handler, and whose ID changes are reported through an IDChanged handler.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes
Imports SOLVERIX.Core.SOLVERIXEventArgs

Namespace Core.Structure


    Public Interface IClass


        ReadOnly Property SOLVERIXParent As IClass


		Delegate Sub SOLVERIX_IDChangedEventHandler(ByVal sender As IClass, ByVal e As StringChangedEventArgs)


		''' <summary>
		''' With ByRef a handler can replace the event args object itself, not only change its
		''' fields.
		''' </summary>
		Delegate Sub SOLVERIX_ParentRequestedEventHandler(ByVal sender As IClass, ByRef e As ParentRequestedEventArgs)


		Property ID As String


		''' <summary>
		''' Its signature matches SOLVERIX_ParentRequestedEventHandler, so it can be attached as
		''' that handler.
		''' </summary>
		Sub Self(ByVal sender As IClass, ByRef e As ParentRequestedEventArgs)

		Sub OnSOLVERIX_ParentRequested(ByRef e As ParentRequestedEventArgs)

		Sub OnSOLVERIX_IDChanged(ByVal e As StringChangedEventArgs)

	End Interface

End Namespace
