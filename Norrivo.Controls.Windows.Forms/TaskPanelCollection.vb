Imports System.ComponentModel
Imports System.ComponentModel.Design.CollectionEditor
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design
Imports System.Collections.ObjectModel

<Serializable()> _
<Designer("System.Windows.Forms.Design.ControlDesigner, System.Design", GetType(IDesigner))> _
Public Class TaskPanelCollection
    Inherits CollectionBase


    ' Base class: The CollectionBase class
    ' Add event handlers:
    '       Added           Fired when item is added
    '       Changed         Fired when collection is modified
    '       ItemRemoved     Raises the Changed event when item removed
    '       InsertComplete	Fires when the collection has been updated
    ' Make custom public methods

    ' A type-safe Item property
    ' Get: Just cast the internal collection item 
    '          to the proper type and return
    ' Set: Update internal collection item, 
    '          fire event, and return it
    Default Public Property Item(ByVal index As Integer) As TaskPanel
        Get
            Return CType(List.Item(index), TaskPanel)
        End Get
        Set
            ' Replacing an item raises Changed only, not Added.
            List.Item(index) = value
            OnChanged(Me, New System.EventArgs)
        End Set
    End Property

    ' Add a new item to the collection
    Public Function Add(ByVal value As TaskPanel) As Integer
        Dim index As Integer = -1
        ' Any failure is swallowed; -1 is returned when the panel did not go into the list.
        Try
            ' Add the item and return its index; OnInsertComplete fires the Added event
            index = List.Add(value)
            ' Fire the Changed event
            OnChanged(Me, New System.EventArgs)
        Catch ex As Exception

        End Try
        Return index
    End Function

    ' Find the index a given item
    Public Function IndexOf(ByVal value As TaskPanel) As Integer
        ' Default values return -1
        Return List.IndexOf(value)
    End Function


    Public Function Contains(ByVal value As TaskPanel) As Boolean
        Return List.Contains(value)
    End Function


    ''' <summary>
    ''' Added passes the panel itself as sender, not the collection.
    ''' </summary>
    Event Added(ByVal sender As Object)
    Protected Friend Sub OnAdded(ByVal sender As Object)
        RaiseEvent Added(sender)
    End Sub

    Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    Protected Friend Sub OnChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent Changed(sender, e)
    End Sub

    Event ItemRemoved(ByVal sender As Object, ByVal e As EventArgs)
    Protected Friend Sub OnItemRemoved(ByVal sender As Object, ByVal e As EventArgs)
        ' ItemRemoved fires before Changed, and both fire before List.Remove, so handlers still
        ' find the panel in the collection.
        RaiseEvent ItemRemoved(sender, e)
        RaiseEvent Changed(sender, e)
    End Sub

    ' Insert an item before a given index
    Public Sub Insert(ByVal index As Integer, ByVal value As TaskPanel)
        ' Index must be 0 to Count; this is not caught. OnInsertComplete raises Added before
        ' Changed.
        List.Insert(index, value)
        OnChanged(Me, New System.EventArgs)
    End Sub

    ' Remove an item based on its actual object
    Public Sub Remove(ByVal value As TaskPanel)
        ' Exceptions here are swallowed, so Remove never throws; Nothing or a panel not in the list
        ' is left alone and fires no removal events.
        Try
            If Not List.Contains(value) Then Return
            Dim container As Control = Nothing
            Try
                If Not value Is Nothing Then
                    ' The panel is hidden before it leaves the collection.
                    value.Visible = False
                    container.Parent.Parent.Controls.Add(value)
                End If
            Catch ex As Exception
            End Try
            ' Let all those who care know.
            OnItemRemoved(value, New System.EventArgs)
            ' The tidbit above results in the Changed event firing
            List.Remove(value)
            value = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ' Occurs when the list is updated
    Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
        ' Supply events for adds
        RaiseEvent Added(value)
    End Sub

End Class
