' Orders list items for a ListView-style sort by reading each item's text through late-bound
' GetText calls, then comparing it as text, a whole number or a date. StandardListViewSorter holds
' the column index and sort order. It looks up the column's comparison kind in a SorterColumns
' table, which it creates with default text entries. Callers should size that table and set each
' column's SortType before sorting, since resizing replaces every entry with a text one.
Imports System.Collections
Imports System.Windows.Forms

Namespace SOLVERIX.GUI.Forms.ListView.ListViewSorters
Public Class StandardListViewSorter
    Implements IComparer

    Private SortColumn As Integer
    Private nSortOrder As SortOrder
    Private oColumns As SorterColumns

    Sub New()
        SortColumn = 0
        nSortOrder = SortOrder.Ascending
        oColumns = New SorterColumns
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim sx As String
        Dim sy As String
        Dim sTemp As String
        Dim lx As Long
        Dim dx As DateTime
        Dim i As Integer

        ' Column 0 reads the item's own text. Any other column first asks the item for that
        ' sub-item by index and then reads its text, all resolved at run time by name.
        If SortColumn = 0 Then
            sx = CType(CallByName(x, "GetText", CallType.Method), String)
            sy = CType(CallByName(y, "GetText", CallType.Method), String)
        Else
            sx = CType(CallByName(CallByName(x, "GetText", CallType.Method, SortColumn), "GetText", CallType.Method), String)
            sy = CType(CallByName(CallByName(y, "GetText", CallType.Method, SortColumn), "GetText", CallType.Method), String)
        End If

        ' Descending order comes from swapping the two strings, so every comparison below reverses
        ' without a separate negation.
        If nSortOrder = SortOrder.Descending Then
            sTemp = sx
            sx = sy
            sy = sTemp
        End If

        Select Case oColumns(SortColumn).SortType
            Case SortTypes.SortText
                Return sx.CompareTo(sy)
            Case SortTypes.SortNumeric
                ' If either value fails to parse as a Long, the pair is compared as plain text
                ' instead: "10" against "9" sorts 10 after 9, but "abc" against "9" falls back to
                ' string order.
                Try
                    lx = Long.Parse(sx)
                    i = lx.CompareTo(Long.Parse(sy))
                Catch ex As Exception
                    i = sx.CompareTo(sy)
                End Try
            Case SortTypes.SortDate
                Try
                    dx = DateTime.Parse(sx)
                    i = dx.CompareTo(DateTime.Parse(sy))
                Catch ex As Exception
                    i = sx.CompareTo(sy)
                End Try
        End Select

        Return i
    End Function

    Property Column() As Integer
        Get
            Return SortColumn
        End Get
        Set(ByVal Value As Integer)
            SortColumn = Value
        End Set
    End Property

    Property Sorting() As SortOrder
        Get
            Return nSortOrder
        End Get
        Set(ByVal Value As SortOrder)
            nSortOrder = Value
        End Set
    End Property

    ''' <summary>
    ''' Alternates between ascending and descending, and None moves to ascending.
    ''' </summary>
    Sub SwitchSortOrder()
        Select Case nSortOrder
            Case SortOrder.None
                nSortOrder = SortOrder.Ascending
            Case SortOrder.Ascending
                nSortOrder = SortOrder.Descending
            Case SortOrder.Descending
                nSortOrder = SortOrder.Ascending
        End Select
    End Sub

    ReadOnly Property Columns() As SorterColumns
        Get
            Return oColumns
        End Get
    End Property

End Class

Public Class SorterColumns
    Private arrColumns() As SorterColumn
    Private nSize As Integer

    Sub New()
        nSize = 1
        Me.NewSize(Me.nSize)
    End Sub

    Property Count() As Integer
        Get
            Return Me.nSize
        End Get
        Set(ByVal Value As Integer)
            ' Setting Count rebuilds the whole array, so any SortType assigned earlier is lost;
            ' set Count before configuring columns.
            Me.nSize = Value
            Me.NewSize(Me.nSize)
        End Set
    End Property

    Default ReadOnly Property Item(ByVal int As Integer) As SorterColumn
        Get
            Return Me.arrColumns(int)
        End Get
    End Property

    Private Sub NewSize(ByVal newsize As Integer)
        Dim i As Integer
        ' ReDim takes an upper bound, so a size of n yields n+1 entries, indices 0 to n, and the
        ' default size 1 covers columns 0 and 1.
        ReDim Me.arrColumns(Me.nSize)

        For i = 0 To Me.nSize
            Me.arrColumns(i) = New SorterColumn(SortTypes.SortText)
        Next

    End Sub

End Class

Public Class SorterColumn
    Private nSortType As SortTypes

    Sub New()
        nSortType = SortTypes.SortText
    End Sub

    Public Property SortType() As SortTypes
        Get
            Return nSortType
        End Get
        Set(ByVal Value As SortTypes)
            nSortType = Value
        End Set
    End Property

    Sub New(ByVal SortType As SortTypes)
        nSortType = SortType
    End Sub
End Class

End Namespace
