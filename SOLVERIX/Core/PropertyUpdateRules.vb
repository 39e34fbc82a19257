' Update rules with values 0, 1, 2 and 4; OverwriteCreate is zero and so the default, and 3 is
' skipped.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes

Namespace Core
Public Enum PropertyUpdateRules
		OverwriteCreate = 0
		UpdateOnly = 1
		CreateOnly = 2
		Contribute = 4
	End Enum
End Namespace
