' Contract for objects with a preview flag kept out of XML serialization and a Preview method
' whose Count is -1 when omitted.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization


Public Interface iPreview

	<XmlIgnore()> _
	Property PreviewMode() As Boolean

    Sub Preview(Optional ByVal Count As Integer = -1)
End Interface
