' Describes a mapping from a source value to a destination field between a source and a
' destination object class. Both class names are stored in lower case. MappingType always reports
' Direct and ignores assignments. ToString builds a short label from the classes, the start of the
' source value and the destination field.
Option Compare Text

Imports System.ComponentModel

<System.ComponentModel.DefaultBindingProperty("DestinationField")> _
<System.ComponentModel.DefaultProperty("DestinationField")> _
Public Class ObjectUniqueIdentifyingAttributeMapping
    Inherits AttributeMappingBase

    Sub New()
    End Sub

    Public Overrides Function ToString() As String
        If SourceValue Is Nothing Then
            Return MyBase.ToString
        End If
        ' Eight parts are joined. With SourceObjectClass "user", SourceValue "employeeNumber",
        ' DestinationObjectClass "person" and DestinationField "uid", the result is "user =>
        ' employeeNu => person => uid...". The ellipsis marks the cut value but is placed at the
        ' end.
        Dim arr(7) As String
        arr(0) = SourceObjectClass
        arr(1) = " => "
        If (SourceValue.Length > 10) Then
            arr(2) = SourceValue.Substring(0, 10)
        Else
            arr(2) = SourceValue
        End If
        arr(3) = " => "
        arr(4) = DestinationObjectClass
        arr(5) = " => "
        arr(6) = DestinationField
        If (SourceValue.Length > 10) Then
            arr(7) = "..."
        Else
            arr(7) = ""
        End If
        Return String.Concat(arr)
    End Function
    Private m_SourceObjectClass As String
    Private m_DestinationObjectClass As String
    <Category("2. Destination")> _
    Public Property DestinationObjectClass() As String
        Get
            Return m_DestinationObjectClass
        End Get
        Set(ByVal value As String)
            m_DestinationObjectClass = value.ToLower
        End Set
    End Property
    <Category("1. Source")> _
    Public Property SourceObjectClass() As String
        Get
            Return m_SourceObjectClass
        End Get
        Set(ByVal value As String)
            m_SourceObjectClass = value.ToLower
        End Set
    End Property
#Disable Warning BC42301 ' XML comment block is not well-formed.
    <[ReadOnly](True)> _
    Public Property MappingType() As MappingTypes
        Get
            Return MappingTypes.Direct
        End Get
        Set(ByVal value As MappingTypes)

        End Set
    End Property
#Enable Warning BC42301 ' XML comment block is not well-formed.
End Class
