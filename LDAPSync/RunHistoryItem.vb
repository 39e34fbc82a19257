' Records one synchronisation run: its start and finish times, its outcome, counters for each kind
' of result, who ran it and on which computer, and the log and USN values kept for it. Every
' property is a plain get/set over its own private field, with no validation, events or
' cross-checks, so callers must fill in and keep consistent the values they need. A new instance
' starts with RunStatus Running, every counter at zero, both dates at Date's default value and
' every string as Nothing.
Option Compare Text

Public Class RunHistoryItem

    ''' <summary>
    ''' The values are explicit, and Running is 0, so an item whose RunStatus was never set reports
    ''' Running.
    ''' </summary>
    Public Enum enumRunStatus
        Running = 0
        SuccessfullyFinishedNoError = 1
        SuccessfullyFinishedWithErrors = 2
        CriticalError = 3
        Aborted = 4
    End Enum

    ''' <summary>
    ''' These are backing fields, and in this class each one is read or written only through its
    ''' matching property.
    ''' </summary>
    Private mSynchronisationID As String
    Private mRunStartDate As Date
    Private mRunFinishedDate As Date
    Private mRunStatus As enumRunStatus
    Private mCounterChanged As Integer
    Private mCounterUniquenessConflicts As Integer
    Private mCounterCreated As Integer
    Private mCounterError As Integer
    Private mCounterDelete As Integer
    Private mCounterCritical As Integer
    Private mLogFilePath As String
    Private mRunByUser As String
    Private mRunAtComputerName As String
    Private mCommitChanges As Boolean
    ''' <summary>
    ''' This is held as a String, so HighestCommitedUSN returns exactly the text that was stored,
    ''' with no parsing or range check.
    ''' </summary>
    Private mHighestCommitedUSN As String
    ''' <summary>
    ''' These five are public fields with no property wrapper, unlike the rest.
    ''' </summary>
    Public USNFilePath As String
    Public LogFileDirectory As String
    Public Alert As String
    ''' <summary>
    ''' These two fields are separate from mHighestCommitedUSN, so writing either of them leaves
    ''' HighestCommitedUSN unchanged.
    ''' </summary>
    Public lastRunHighestCommittedUSN As String
    Public CurrentHighestCommitedUSN As String
    ''' <summary>
    ''' These hold the object counts for the two sides of the run and are exposed through
    ''' SourceObjectCounter and DestinationObjectCounter.
    ''' </summary>
    Private mSourceObjectCounter As Integer
    Private mDestinationObjectCounter As Integer



    Public Property RunStartDate() As Date
        Get
            Return Me.mRunStartDate
        End Get
        Set(ByVal value As Date)
            Me.mRunStartDate = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing ties this value to RunStartDate, so a finish time earlier than the start, or one
    ''' left at the default value, is stored as given.
    ''' </summary>
    Public Property RunFinishedDate() As Date
        Get
            Return Me.mRunFinishedDate
        End Get
        Set(ByVal value As Date)
            Me.mRunFinishedDate = value
        End Set
    End Property

    ''' <summary>
    ''' Any enum value can be assigned in any order, so a status can go from Aborted back to
    ''' Running.
    ''' </summary>
    Public Property RunStatus() As enumRunStatus
        Get
            Return Me.mRunStatus
        End Get
        Set(ByVal value As enumRunStatus)
            Me.mRunStatus = value
        End Set
    End Property

    Public Property SourceObjectCounter() As Integer
        Get
            Return Me.mSourceObjectCounter
        End Get
        Set(ByVal value As Integer)
            Me.mSourceObjectCounter = value
        End Set
    End Property

    Public Property DestinationObjectCounter() As Integer
        Get
            Return Me.mDestinationObjectCounter
        End Get
        Set(ByVal value As Integer)
            Me.mDestinationObjectCounter = value
        End Set
    End Property


    ''' <summary>
    ''' Counter setters overwrite rather than add, so to increment one, read it and write it back,
    ''' for example CounterChanged = CounterChanged + 1; negative values are accepted.
    ''' </summary>
    Public Property CounterChanged() As Integer
        Get
            Return Me.mCounterChanged
        End Get
        Set(ByVal value As Integer)
            Me.mCounterChanged = value
        End Set
    End Property


    Public Property CounterUniquenessConflicts() As Integer
        Get
            Return Me.mCounterUniquenessConflicts
        End Get
        Set(ByVal value As Integer)
            Me.mCounterUniquenessConflicts = value
        End Set
    End Property


    Public Property CounterCreated() As Integer
        Get
            Return Me.mCounterCreated
        End Get
        Set(ByVal value As Integer)
            Me.mCounterCreated = value
        End Set
    End Property


    Public Property CounterError() As Integer
        Get
            Return Me.mCounterError
        End Get
        Set(ByVal value As Integer)
            Me.mCounterError = value
        End Set
    End Property


    Public Property CounterDelete() As Integer
        Get
            Return Me.mCounterDelete
        End Get
        Set(ByVal value As Integer)
            Me.mCounterDelete = value
        End Set
    End Property

    Public Property CounterCritical() As Integer
        Get
            Return Me.mCounterCritical
        End Get
        Set(ByVal value As Integer)
            Me.mCounterCritical = value
        End Set
    End Property

    Public Property SynchronisationID() As String
        Get
            Return Me.mSynchronisationID
        End Get
        Set(ByVal value As String)
            Me.mSynchronisationID = value
        End Set
    End Property

    Public Property RunByUser() As String
        Get
            Return Me.mRunByUser
        End Get
        Set(ByVal value As String)
            Me.mRunByUser = value
        End Set
    End Property

    Public Property RunAtComputerName() As String
        Get
            Return Me.mRunAtComputerName
        End Get
        Set(ByVal value As String)
            Me.mRunAtComputerName = value
        End Set
    End Property

    ''' <summary>
    ''' This is False for a new item until it is set.
    ''' </summary>
    Public Property CommitChanges() As Boolean
        Get
            Return Me.mCommitChanges
        End Get
        Set(ByVal value As Boolean)
            Me.mCommitChanges = value
        End Set
    End Property


    Public Property HighestCommitedUSN() As String
        Get
            Return Me.mHighestCommitedUSN
        End Get
        Set(ByVal value As String)
            Me.mHighestCommitedUSN = value
        End Set
    End Property


    Public Property LogFilePath() As String
        Get
            Return Me.mLogFilePath
        End Get
        Set(ByVal value As String)
            Me.mLogFilePath = value
        End Set
    End Property


End Class
