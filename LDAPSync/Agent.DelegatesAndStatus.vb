' Defines the callback signatures through which the agent reports progress, per-attribute events,
' log activity and status changes, and the numeric status codes that status callbacks carry.
Option Compare Text

#Region " Imports "

Imports Norrivo.Common
Imports System.DirectoryServices

#End Region

Partial Public Class Agent

#Region " History "

#End Region

#Region " Delegates "

    ''' <summary>
    ''' Cancel and CancelReason are passed ByRef, so a handler can set them and the code raising the
    ''' event sees the new values once the call returns.
    ''' </summary>
    Public Delegate Sub CounterChangedEventHandler(ByRef Settings As Synchronisation, ByVal objectPath As String, ByVal CurrentEntry As Integer, ByVal MaxEntries As Integer, ByRef Cancel As Boolean, ByRef CancelReason As String)

    ''' <summary>
    ''' newValue and ProcessingOptions are passed ByRef, so a handler can replace the value about to
    ''' be written or change the processing options for that one event.
    ''' </summary>
    Public Delegate Sub GlobalEventEventHandler(ByVal EventID As enumEvent, ByVal Message As String, ByRef Settings As Synchronisation, ByRef srcObject As DirectoryEntry, ByRef destObject As DirectoryEntry, ByRef destDirectory As DirectoryConnection, ByVal attrName As String, ByVal oldValue As Object, ByRef newValue As Object, ByRef ProcessingOptions As enumProcessingOptions)

    Public Delegate Sub LogFileNameChangedEventHandler(ByVal LogFileName As String)

    Public Delegate Sub NewLogEntryEventHandler(ByVal LogText As String)

    Public Delegate Sub StatusChangesEventHandler(ByVal NewStatus As Agent.enumStatus, ByVal Description As String)

#End Region

#Region " Status "

    ''' <summary>
    ''' Each member has an explicit integer, so a stored or compared code keeps its meaning even if
    ''' the members are reordered.
    ''' </summary>
    Public Enum enumStatus As Integer
        NoProcessing = 0
        Finished = 1
        Finalizing = 2
        Preparing = 3
        QueryingSourceForChanges = 4
        ProvisioningSourceObjects = 5
        QueryingSourceForDeprovisionedObjects = 6
        QueryingDestinationForObjectsToBeDeprovisioned = 7
        Deprovisioning = 8
    End Enum

#End Region

End Class
