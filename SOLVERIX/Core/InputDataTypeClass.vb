' Marks input as compressed or uncompressed; neither member has value zero, so a
' default-initialised field matches neither.
Option Explicit On
Option Strict On

Namespace Core


	Public Enum InputDataTypeClass
		Compressed = 1
		UnCompressed = 2
	End Enum
End Namespace
