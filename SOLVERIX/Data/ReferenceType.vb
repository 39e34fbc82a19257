' Kinds of reference between items; Other has value zero and is the default.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes


Namespace Data

	Public Enum ReferenceType
		Other
		DataFlow
		EventFlow
	End Enum

End Namespace
