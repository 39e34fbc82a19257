' Holds one synchronisation project: its name, description, folder path, its Synchronisations
' collection and its RunHistory of past runs. Name and Description raise Changed only when the new
' value differs from the old one. A Changed raised by the held Synchronisations collection is
' raised again as the project's own Changed, so a listener on the project hears about edits to
' either. Both collections are created on first read, so their getters never return Nothing.
Option Compare Text

''' <summary>
''' Represents one LDAP Sync project
''' </summary>
Public Class SynchronisationProject


    ''' <summary>
    ''' Because the field is declared WithEvents, every assignment to it, whether from lazy creation
    ''' or the setter, moves the Changed handler to the new collection.
    ''' </summary>
    Private WithEvents mSynchronisations As Synchronisations
    Private mRunHistory As RunHistory
    Private mDescription As String
    Private mName As String
    Private mCreateProjectFolder As Boolean

    Public Sub New()
        mDescription = ""
        mName = App.Text.NativeBridge.DecodeString(70126)
        Path = ""
    End Sub

    Public Event Changed()

    Public Property CreateProjectFolder() As Boolean
        Get
            Return mCreateProjectFolder
        End Get
        Set(ByVal value As Boolean)
            mCreateProjectFolder = value
        End Set
    End Property

    ''' <summary>
    ''' The constructor sets this public field to an empty string, and this class neither reads it
    ''' nor raises Changed when it is assigned.
    ''' </summary>
    Public Path As String

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal value As String)
            ' Option Compare Text makes this comparison ignore case, so renaming "Sales" to
            ' "SALES" raises no Changed and keeps the old casing; the check also runs on the raw
            ' value, before the replacements.
            If Not mName = value Then
                mName = value
                ' Nine Replace calls each swap one looked-up substring for another in a fixed
                ' order, so a later pair can act on text that an earlier one produced.
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70146), App.Text.NativeBridge.DecodeString(70152))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70158), App.Text.NativeBridge.DecodeString(70164))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70170), App.Text.NativeBridge.DecodeString(70176))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70182), App.Text.NativeBridge.DecodeString(70188))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70194), App.Text.NativeBridge.DecodeString(70200))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70206), App.Text.NativeBridge.DecodeString(70212))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70218), App.Text.NativeBridge.DecodeString(70224))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70230), App.Text.NativeBridge.DecodeString(70236))
                mName = mName.Replace(App.Text.NativeBridge.DecodeString(70242), App.Text.NativeBridge.DecodeString(70248))
                RaiseEvent Changed()
            End If
        End Set
    End Property

    Public Property Description() As String
        Get
            Return mDescription
        End Get
        Set(ByVal value As String)
            ' This comparison also ignores case under Option Compare Text, so changing only the
            ' letter case is ignored.
            If Not mDescription = value Then
                mDescription = value
                RaiseEvent Changed()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Synchronisations
    ''' </summary>
    Public Property Synchronisations() As Synchronisations
        Get
            ' lasy loading 
            If Me.mSynchronisations Is Nothing Then
                Me.mSynchronisations = New Synchronisations
            End If

            Return Me.mSynchronisations
        End Get
        Set(ByVal value As Synchronisations)
            ' Assigning here raises no Changed, and assigning Nothing makes the next read create a
            ' fresh, empty collection.
            Me.mSynchronisations = value
        End Set
    End Property

    ''' <summary>
    ''' Run history
    ''' </summary>
    Public Property RunHistory() As RunHistory
        Get
            ' lasy loading 
            If Me.mRunHistory Is Nothing Then
                Me.mRunHistory = New RunHistory
            End If

            Return Me.mRunHistory
        End Get
        Set(ByVal value As RunHistory)
            ' Assigning Nothing here makes the next read return a new, empty RunHistory, and no
            ' Changed is raised.
            Me.mRunHistory = value
        End Set
    End Property

    ''' <summary>
    ''' RunHistory is a plain list with no event, so adding run items never raises the project's
    ''' Changed; only this handler links a collection to it.
    ''' </summary>
    Private Sub mSynchronisations_Changed() Handles mSynchronisations.Changed
        RaiseEvent Changed()
    End Sub


End Class
