''' <summary>
''' Image file types; any has value zero and is the default, and jpg and jpeg are separate members.
''' </summary>
Public Enum ImageType
	any
	png
	gif
	jpg
	jpeg
	bmp
End Enum
