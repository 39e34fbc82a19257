' Rotation direction; Clockwise has value zero and is the default.
Namespace GUI.Controls.BaseControls
	Public Enum Direction
		Clockwise
		AntiClockwise
	End Enum

End Namespace
