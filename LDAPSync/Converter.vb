' Turns directory search results into XML elements, with one User element per result, one Field
' per property and one Value per property value. Every node is created by the single XmlDocument
' held in DOC. Returned nodes therefore belong to that document but are not placed under its root.
' Text compare mode makes string comparisons below case-insensitive, so a property named
' "LogonHours" also takes the logonhours branch.
Option Compare Text

Imports System.Collections.Specialized
Imports System.DirectoryServices
Imports System.Text
Imports System.Xml

Public Class Converter

    Private DOC As New XmlDocument
    Private topNode As XmlNode

    Public Sub New()
        DOC = New XmlDocument
        ' The root element is appended once here, and later calls never attach anything under it.
        topNode = DOC.CreateNode(XmlNodeType.Element, "Users", "Datacase20030620016", "")
        DOC.AppendChild(topNode)
    End Sub

    Public Function Convert(ByVal SearchResultCollection As SearchResultCollection) As XmlElement
        ' Wraps the User element of each result, in collection order, in a Users element; an empty
        ' collection gives an empty Users element.
        Dim userNode As XmlElement = DOC.CreateNode(XmlNodeType.Element, "", "Users", "")
        Dim dbFields As New StringCollection

        For Each result As SearchResult In SearchResultCollection
            userNode.AppendChild(Convert(result))
        Next

        Return userNode
    End Function

    Public Function Convert(ByVal SearchResult As SearchResult) As XmlElement
        Dim dbFields As New StringCollection
        Dim userNode As XmlNode = DOC.CreateNode(XmlNodeType.Element, "", "User", "")

        Dim p As XmlAttribute = DOC.CreateAttribute("path")
        p.Value = SearchResult.Path
        userNode.Attributes.Append(p)

        ' The property names are copied into a separate collection first, and each name is then
        ' used to look up its values.
        For Each fieldName As String In SearchResult.Properties.PropertyNames
            dbFields.Add(fieldName)
        Next

        For Each fieldName As String In dbFields
            userNode.AppendChild(ConvertField(fieldName, SearchResult.Properties(fieldName)))
        Next

        Return userNode
    End Function

    Public Function ConvertField(ByVal PropertyName As String, ByVal PropertyValue As ResultPropertyValueCollection) As XmlNode
        Dim nameNode As XmlAttribute = DOC.CreateAttribute("name")
        nameNode.Value = PropertyName

        Dim valueNode As XmlAttribute = DOC.CreateAttribute("value")
        valueNode.Value = ""

        ' Each Field element carries the property name, and a multi-valued property gets several
        ' Value children in the order the values are enumerated.
        Dim parentNode As XmlNode = DOC.CreateNode(XmlNodeType.Element, "", "Field", "")
        parentNode.Attributes.Append(nameNode)

        Dim sb As New StringBuilder

        Try
            For Each fieldValue As Object In PropertyValue
                ' Null and DBNull values still produce an empty Value element, so the count of
                ' Value children matches the count of values.
                If fieldValue Is Nothing Or fieldValue Is DBNull.Value Then
                    Dim childNode As XmlElement = DOC.CreateNode(XmlNodeType.Element, "", "Value", "")
                    childNode.InnerText = ""
                    parentNode.AppendChild(childNode)
                ElseIf (PropertyName = "logonhours") Then
                    ' The logon hours come as a byte array (as text under Mono), written as base64 like
                    ' other binary values.
                    Dim childNode As XmlElement = DOC.CreateNode(XmlNodeType.Element, "", "Value", "")
                    childNode.InnerText = If(TypeOf fieldValue Is Byte(), System.Convert.ToBase64String(CType(fieldValue, Byte())), CStr(fieldValue))
                    parentNode.AppendChild(childNode)
                Else
                    ' Values failing this test are treated as byte arrays and stored as base64,
                    ' and any other type makes the cast throw. A byte array skips the last
                    ' comparison, which cannot compare it with a string.
                    If (TypeOf fieldValue Is [String] Or TypeOf fieldValue Is System.Int32 Or IsNumeric(fieldValue)) OrElse (Not TypeOf fieldValue Is Byte() AndAlso fieldValue.ToString = fieldValue) Then
                        Dim childNode As XmlElement = DOC.CreateNode(XmlNodeType.Element, "", "Value", "")
                        ' A Long of 42 is neither String nor Int32 but passes IsNumeric, so it is
                        ' written as the text "42".
                        childNode.InnerText = CStr(fieldValue)
                        parentNode.AppendChild(childNode)
                    Else
                        Dim childNode As XmlElement = DOC.CreateNode(XmlNodeType.Element, "", "Value", "")
                        childNode.InnerText = System.Convert.ToBase64String(CType(fieldValue, Byte()))
                        ' Only base64 values carry the empty value attribute, which sets them
                        ' apart from plain text values.
                        childNode.Attributes.Append(valueNode)
                        parentNode.AppendChild(childNode)
                    End If
                End If
            Next
        Catch ex As Exception
            ' An exception stops the remaining values of this field only. The Error element
            ' follows any values already written, and the Field is still returned.
            Dim childNode As XmlElement = DOC.CreateNode(XmlNodeType.Element, "", "Error", "")
            childNode.InnerText = ex.Source & " (" & ex.Message & ") at " & ex.StackTrace
            parentNode.AppendChild(childNode)
        End Try

        Return parentNode
    End Function

End Class
