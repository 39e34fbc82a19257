' Three circle drawing modes; Circle has value zero and is the default.
Namespace GUI.Controls.BaseControls
	Public Enum CircleOrientation
		Circle
		Arc
		Rotate
	End Enum

End Namespace
