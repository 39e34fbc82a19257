' Case-handling choices for contributed property values; Standard has value zero and is the
' default.
Option Explicit On
Option Strict On

Imports SOLVERIX.Core.ClassAttributes


Namespace Core
Public Enum PropertyUpdateContributionRules
		Standard
		IgnoreCase
		CaseSensitive
	End Enum
End Namespace
