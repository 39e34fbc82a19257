' Contract for a string status whose changes are reported with StringChangedEventArgs, plus an On
' method that raises the event.
Option Explicit On
Option Strict On
Imports SOLVERIX.Core.SOLVERIXEventArgs

Namespace Data
	Public Interface iStatus

		Property Status() As String

		Sub On_SOLVERIXStatusChanged(ByVal e As StringChangedEventArgs)

		Event SOLVERIX_StatusChanged(ByVal Sender As Object, ByVal e As StringChangedEventArgs)

	End Interface
End Namespace
