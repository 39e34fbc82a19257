Namespace SOLVERIX.GUI.Forms.ListView.ListViewSorters
    ''' <summary>
    ''' Three comparison kinds a sorter can choose between: text, numeric and date.
    ''' </summary>
    Public Enum SortTypes
        SortText
        SortNumeric
        SortDate
    End Enum
End Namespace
