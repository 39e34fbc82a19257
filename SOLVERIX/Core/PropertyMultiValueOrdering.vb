' Three ordering choices for multi-valued properties; Target has value zero and is the default.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes

Namespace Core
Public Enum PropertyMultiValueOrdering
		Target
		Source
		EnforceSorted
	End Enum
End Namespace
