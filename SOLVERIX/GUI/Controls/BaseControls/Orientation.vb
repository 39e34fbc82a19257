' Ten fill orientations, four plain axes and six diagonal ones, some of them segmented; TopDown is
' the default.
Namespace GUI.Controls.BaseControls
	Public Enum Orientation
		TopDown
		LeftRight
		DownTop
		RightLeft
		TopLeftDownRight
		TopRightDownLeft
		TopLeftRightDownSegmented
		TopRightLeftDownSegmented
		TopLeftDownRightSegmented
		TopRightDownLeftSegmented
	End Enum

End Namespace
