' Holds Synchronisation objects keyed by uniqueID and raises Changed after each insert, remove,
' replace or clear. Keys are read when an item is added, so SetKeyForItem or RefreshKeys must
' follow a changed id. Lookups by group or name scan the list in order.
Option Compare Text
Imports System.Collections.ObjectModel

Public Class Synchronisations
    Inherits KeyedCollection(Of String, Synchronisation)

    ''' <summary>
    ''' Raised only when the collection's contents change, not when a contained item's own
    ''' properties change.
    ''' </summary>
    Public Event Changed()

    Protected Overrides Sub RemoveItem(ByVal index As Integer)

        MyBase.RemoveItem(index)
        RaiseEvent Changed()

    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Synchronisation)

        MyBase.InsertItem(index, item)
        RaiseEvent Changed()

    End Sub

    Protected Overrides Sub ClearItems()

        MyBase.ClearItems()
        RaiseEvent Changed()

    End Sub

    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Synchronisation)

        MyBase.SetItem(index, item)
        RaiseEvent Changed()

    End Sub

    Public Overloads Sub SetKeyForItem(ByVal item As Synchronisation, ByVal newKey As String)

        ChangeItemKey(item, newKey)

    End Sub

    Public Overloads Sub RefreshKeys()

        ' ChangeItemKey would look an item up by its new id, so the keys are built anew.
        If Dictionary IsNot Nothing Then Dictionary.Clear()
        For Each tmp As Synchronisation In Me
            ' Keys do not follow a changed uniqueID until re-keyed here; a duplicate id makes
            ' Add throw.
            Dictionary.Add(tmp.uniqueID, tmp)
        Next

    End Sub

    Protected Overrides Function GetKeyForItem(ByVal item As Synchronisation) As String

        Return item.uniqueID

    End Function

    ''' <summary>
    ''' Returns a new collection that shares the same item references; its Changed event is separate
    ''' from this one's.
    ''' </summary>
    Public Function SynchronizationGroup(ByVal groupName As String) As Synchronisations

        Dim ret As New Synchronisations

        For Each tmpSync In Me
            If tmpSync.GroupName.ToLower = groupName.ToLower Then ret.Add(tmpSync)
        Next

        Return ret

    End Function

    ''' <summary>
    ''' Option Compare Text makes this match ignore case; the earliest item in list order wins, and
    ''' no match gives Nothing.
    ''' </summary>
    Public Function GetFirstByName(ByVal SyncName As String) As Synchronisation

        For Each tmp In Me
            If tmp.Name = SyncName Then Return tmp
        Next

        Return Nothing

    End Function

End Class
