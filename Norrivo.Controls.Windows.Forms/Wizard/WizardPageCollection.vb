' Keeps the ordered list of wizard pages and acts as one event source for all of them. When a page
' is added or inserted, the collection subscribes to that page's change and button-state events
' and raises them again as its own, so a listener only needs to subscribe to the collection.
' Removing a page raises ItemRemoved and Changed while the page is still in the list, then
' detaches those same handlers. Added comes from the CollectionBase insert hook, so it fires for
' both Add and Insert.
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Wizard
    Public Enum PageStyle
        eWPS_Interior = 0
        eWPS_Exterior = 1
    End Enum

    <Serializable(), Designer("System.Windows.Forms.Design.ControlDesigner, System.Design", GetType(System.ComponentModel.Design.IDesigner))> _
    Public Class WizardPageCollection
        Inherits CollectionBase

        ''' <summary>
        ''' The getter casts the stored object back to WizardPage, and an out-of-range index throws
        ''' from the underlying list. Setting replaces the slot through CollectionBase, so
        ''' OnInsertComplete does not run and Added is not raised; only Changed is raised, with the
        ''' collection as sender.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As WizardPage
            Get
                Return CType(Me.List.Item(index), WizardPage)
            End Get
            Set(ByVal Value As WizardPage)
                Me.List.Item(index) = Value
                OnChanged(Me, New EventArgs)
            End Set
        End Property
        ''' <summary>
        ''' The page goes into the list first (OnInsertComplete raises Added), then its events are
        ''' hooked so its button requests are passed on, then Changed is raised.
        ''' </summary>
        Public Function Add(ByVal value As WizardPage) As Integer
            ' Stays -1 if List.Add throws, because every exception in this block is swallowed; a
            ' caller can test for -1 to detect that the page was not added.
            Dim result As Integer = -1
            Try
                result = Me.List.Add(value)
                ' The page is passed on as sender, so a Changed listener may receive either the
                ' collection or a single page.
                AddHandler value.ItemChanged, New WizardPage.ItemChangedEventHandler(AddressOf OnChanged)
                AddHandler value.FinishButtonStateChange, New WizardPage.FinishButtonStateChangeEventHandler(AddressOf OnFinishButtonStateChange)
                AddHandler value.NextButtonStateChange, New WizardPage.NextButtonStateChangeEventHandler(AddressOf OnNextButtonStateChange)
                AddHandler value.CancelButtonStateChange, New WizardPage.CancelButtonStateChangeEventHandler(AddressOf OnCancelButtonStateChange)
                AddHandler value.PreviousButtonStateChange, New WizardPage.PreviousButtonStateChangeEventHandler(AddressOf OnPreviousButtonStateChange)
                OnChanged(Me, New EventArgs)
            Catch exp As System.Exception
            End Try
            Return result
        End Function
        ''' <summary>
        ''' Returns -1 when the page is not in the list.
        ''' </summary>
        Public Function IndexOf(ByVal value As WizardPage) As Integer
            Return Me.List.IndexOf(value)
        End Function
        Public Function Contains(ByVal value As WizardPage) As Boolean
            Return Me.List.Contains(value)
        End Function
        Public Event Added(ByVal sender As Object)
        ''' <summary>
        ''' Called from OnInsertComplete with the inserted page as sender.
        ''' </summary>
        Protected Friend Sub OnAdded(ByVal sender As Object)
            RaiseEvent Added(sender)
        End Sub
        Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
        Protected Friend Sub OnChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Changed(sender, e)
        End Sub
        Public Event ItemRemoved(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>
        ''' Raises ItemRemoved and then Changed with the same sender and arguments, so one removal
        ''' gives two notifications.
        ''' </summary>
        Protected Friend Sub OnItemRemoved(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ItemRemoved(sender, e)
            RaiseEvent Changed(sender, e)
        End Sub
        ''' <summary>
        ''' Each button-state event carries the requesting page as sender plus the wanted enabled
        ''' and visible flags; the collection only relays them.
        ''' </summary>
        Public Event CancelButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
        Protected Friend Sub OnCancelButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
            RaiseEvent CancelButtonStateChange(sender, bEnabled, bVisible)
        End Sub
        Public Event NextButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
        Protected Friend Sub OnNextButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
            RaiseEvent NextButtonStateChange(sender, bEnabled, bVisible)
        End Sub
        Public Event PreviousButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
        Protected Friend Sub OnPreviousButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
            RaiseEvent PreviousButtonStateChange(sender, bEnabled, bVisible)
        End Sub
        Public Event FinishButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
        Protected Friend Sub OnFinishButtonStateChange(ByVal sender As Object, ByVal bEnabled As Boolean, ByVal bVisible As Boolean)
            RaiseEvent FinishButtonStateChange(sender, bEnabled, bVisible)
        End Sub
        ''' <summary>
        ''' Unlike Add, nothing is caught here. An index outside 0 to Count throws from List.Insert
        ''' before any handler is hooked or Changed is raised; for example, with 3 pages, index 3
        ''' appends and index 4 throws.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As WizardPage)
            Me.List.Insert(index, value)
            AddHandler value.ItemChanged, New WizardPage.ItemChangedEventHandler(AddressOf OnChanged)
            AddHandler value.FinishButtonStateChange, New WizardPage.FinishButtonStateChangeEventHandler(AddressOf OnFinishButtonStateChange)
            AddHandler value.NextButtonStateChange, New WizardPage.NextButtonStateChangeEventHandler(AddressOf OnNextButtonStateChange)
            AddHandler value.CancelButtonStateChange, New WizardPage.CancelButtonStateChangeEventHandler(AddressOf OnCancelButtonStateChange)
            AddHandler value.PreviousButtonStateChange, New WizardPage.PreviousButtonStateChangeEventHandler(AddressOf OnPreviousButtonStateChange)
            OnChanged(Me, New EventArgs)
        End Sub
        Public Sub Remove(ByVal value As WizardPage)
            Try
                ' Nothing or a page not in the list is left alone and raises no events.
                If Not Me.List.Contains(value) Then Return
                ' The page is hidden first, and any exception inside this inner block is swallowed
                ' so the removal still goes ahead.
                Dim wp As Control = Nothing
                Try
                    If Not (value Is Nothing) Then
                        CType(value, Control).Visible = False
                        wp.Parent.Parent.Controls.Add(CType(value, Control))
                    End If
                Catch ex As System.Exception
                End Try
                ' Raised while the page is still in the list, so ItemRemoved and Changed handlers
                ' can still look up its index.
                OnItemRemoved(value, New EventArgs)
                Me.List.Remove(value)
                ' A new delegate for the same method and target compares equal to the one attached
                ' in Add or Insert, so this detaches it.
                RemoveHandler value.ItemChanged, New WizardPage.ItemChangedEventHandler(AddressOf OnChanged)
                RemoveHandler value.FinishButtonStateChange, New WizardPage.FinishButtonStateChangeEventHandler(AddressOf OnFinishButtonStateChange)
                RemoveHandler value.NextButtonStateChange, New WizardPage.NextButtonStateChangeEventHandler(AddressOf OnNextButtonStateChange)
                RemoveHandler value.CancelButtonStateChange, New WizardPage.CancelButtonStateChangeEventHandler(AddressOf OnCancelButtonStateChange)
                RemoveHandler value.PreviousButtonStateChange, New WizardPage.PreviousButtonStateChangeEventHandler(AddressOf OnPreviousButtonStateChange)
                ' Clears only the local parameter; the caller's reference is not affected.
                value = Nothing
            Catch exp As System.Exception
            End Try
        End Sub
        ''' <summary>
        ''' CollectionBase calls this after a successful List.Add or List.Insert, which is why Added
        ''' fires before Add or Insert hooks the page's events.
        ''' </summary>
        Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
            ' You can do any additional processing of data here after the
            ' data is inserted after this method.

            ' Raise an event that notifies the client
            ' that the new value is inserted.
            RaiseEvent Added(value)
        End Sub

    End Class
End Namespace
