' Declares the Agent's events and the state shared by the rest of its partial class: counters, the
' current log file name, pending and ignored file lists, attribute maps and a DN cache. At
' construction it reads the application licence, and it exposes the debug flag and the
' Synchronisation settings through properties.
Imports SOLVERIX
Imports SOLVERIX.Common
Imports SOLVERIX.Common.Logging
Imports System.Security.Cryptography
Imports System.DirectoryServices
Imports System.Collections.Specialized
Imports MSScriptControl
Imports App.Directory

Partial Public Class Agent

    ' Events
    Public Event NewLogEntry As NewLogEntryEventHandler
    Public Event LogFileNameChanged As LogFileNameChangedEventHandler
    Public Event CounterChanged As CounterChangedEventHandler
    Public Event GlobalEvent As GlobalEventEventHandler
    Public Event StatusChanges As StatusChangesEventHandler

    'Fields
    Private _utilities As New CompressionUtilities()
    Private _currentLogFile As String
    Private _counter As Integer
    Private _pendingCount As Integer
    Private _synchronisationSettings As Synchronisation

    'Settings
    Private _debugEnabled As Boolean = False
    Private _ignoredFiles As New StringCollection()

    Public RunHistoryItem As RunHistoryItem
    Public StopRequested As Boolean

    Private _initialized As Boolean
    Private _projectPath As String
    Private _scriptControl As MSScriptControl.ScriptControl
    Private _forceFullSync As Boolean

    Public SynchronisationProject As SynchronisationProject

    Private _pendingFiles As New StringCollection()
    Private _sourceAttributeMap As New StringDictionary()
    Private _destinationAttributes As String()
    Private _destinationAttributeMap As New StringDictionary()
    Private _dnCache As New StringDictionary()
    Private _isDirty As Boolean

#Region "New"
    Public Sub New()

        'Set License the status of the Application Library
        Dim obj As Object = SOLVERIX.Common.ApplicationLicense()
        ' The licence call returns an Object, and only a UInt32 result is taken as the licensed
        ' object limit; any other type, including Nothing, sets the limit to zero.
        If TypeOf obj Is UInt32 Then
            ProjectFiles.MaxObjectsLicensed = CType(obj, UInt32)
        Else
            ProjectFiles.MaxObjectsLicensed = 0
        End If

    End Sub
#End Region

#Region "Agent Properites"
    ''' <summary>
    ''' Backed by _debugEnabled, which starts as False, so debug mode stays off until this is set.
    ''' </summary>
    Public Property DebugMode() As Boolean
        Get
            Return _debugEnabled
        End Get
        Set(ByVal Value As Boolean)
            _debugEnabled = Value
        End Set
    End Property

    '''<summary>
    ''' The current synchronisation settings
    '''</summary>
    Public Property Settings() As Synchronisation
        Get
            Return Me._synchronisationSettings
        End Get

        Set(ByVal Value As Synchronisation)

            ' The setter does no validation, so Nothing is accepted and replaces any earlier
            ' settings.
            Me._synchronisationSettings = Value

        End Set
    End Property
#End Region

End Class
