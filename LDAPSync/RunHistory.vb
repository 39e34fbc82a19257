' An ordered list of RunHistoryItem records, with all of List's behaviour.
Option Compare Text

Public Class RunHistory
    Inherits List(Of RunHistoryItem)

    Public Sub New()
        MyBase.New()
    End Sub


End Class
