' Contract for a string text whose changes are reported with StringChangedEventArgs, plus an On
' method that raises the change event.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes
Imports SOLVERIX.Core.SOLVERIXEventArgs

Namespace Data

	Public Interface iText

		Property Text() As String

		Sub On_SOLVERIXTextChanged(ByVal e As StringChangedEventArgs)


		Event SOLVERIX_TextChanged(ByVal Sender As Object, ByVal e As StringChangedEventArgs)

	End Interface

End Namespace
