' Wraps a directory search result for COM clients through a single Read method, which turns a
' property into an empty string, one value or an array of values.
Option Compare Text

Imports System.DirectoryServices
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual), ComVisible(True)> _
Public Class DEWrapper
    Private entry As SearchResult

    Public Sub New(ByVal searchResult As SearchResult)
        entry = searchResult
    End Sub

    Public Function Read(ByVal name As String) As Object

        Try
            ' Option Compare Text makes these comparisons case-insensitive, so "distinguishedName"
            ' or "PATH" both return the entry's path instead of a property value.
            If name.ToLower = "distinguishedname" Or name.ToLower = "Path" Then
                Return entry.Path
            End If
            ' For example, a property with three values gives a three-element Object array, and a
            ' property with no values gives an empty string rather than Nothing.
            Select Case entry.Properties(name).Count
                Case Is = 0
                    Read = ""
                Case Is = 1
                    Return entry.Properties(name)(0)

                Case Else
                    Dim i As Integer = 0
                    Dim _PropertyValueArray(entry.Properties(name).Count - 1) As Object
                    For Each v In entry.Properties(name)
                        _PropertyValueArray(i) = v
                        i += 1
                    Next
                    Return _PropertyValueArray
            End Select
        Catch ex As Exception
            Throw New Exception("Error reading entry """ & entry.Path & """: " & ex.Message)
        End Try
    End Function
End Class
