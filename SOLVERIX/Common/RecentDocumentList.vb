Namespace Common

    ''' <summary>
    ''' Recently opened or saved files, newest first, each once, at most Customization.MaxRecentDocuments.
    ''' </summary>
    Public Class RecentDocumentList
        Implements IEnumerable(Of String)

        ''' <summary>
        ''' Index 0 holds the newest file. The order is kept by Add, which inserts at the front.
        ''' </summary>
        Private ReadOnly Files As New List(Of String)
        Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)

        Friend Sub New(ByVal stored As IEnumerable(Of String))
            Files.AddRange(stored)
        End Sub

        Public Sub Add(ByVal file As String)
            ' Matching ignores case, so adding "C:\A.txt" replaces "c:\a.txt". Together with
            ' Refresh, with a limit of 3, [a, b, c] plus "B" gives [B, a, c].
            Files.RemoveAll(Function(f) String.Equals(f, file, StringComparison.OrdinalIgnoreCase))
            Files.Insert(0, file)
            Refresh()
        End Sub

        Public Sub Remove(ByVal file As String)
            Files.RemoveAll(Function(f) String.Equals(f, file, StringComparison.OrdinalIgnoreCase))
            Refresh()
        End Sub

        Public Sub Refresh()
            ' A negative setting is treated as 0, which empties the list. Changed is raised even
            ' when nothing was trimmed.
            Dim max = Math.Max(0, GUI.Customization.MaxRecentDocuments)
            If Files.Count > max Then Files.RemoveRange(max, Files.Count - max)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of String) Implements IEnumerable(Of String).GetEnumerator
            ' This is the live list's own enumerator, so the list must not be changed while a
            ' caller is enumerating it.
            Return Files.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
