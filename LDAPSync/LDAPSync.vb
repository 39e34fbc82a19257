' Declares the shared state of the LDAPSync partial class: an agent, the project, the current
' synchronisation, a log window, a file name and path, and flags; Option Compare Text makes this
' file's string comparisons case-insensitive.
Option Compare Text

Imports Drarolio.SOLVERIXSystems.OE.LDAPSync.Data
Imports Drarolio.SOLVERIXSystems.OE.LDAPSync
Imports Norrivo.Common
Imports SOLVERIX.Common
Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory

Partial Public Class LDAPSync

    Public Event SelectedSynchronizationChanged As SelectedSynchronizationChangedEventHandler

    Public WithEvents Synch As Agent

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles-clause handlers from the old
    ''' object to the new one.
    ''' </summary>
    Private WithEvents mSynchronisationProject As SynchronisationProject
    Private WithEvents mCurrentSynchronisation As Synchronisation

    Dim WithEvents LogPopUp As SynchronisationLog
    Dim mFileName As String
    Dim mFilePath As String
    Dim mDirty As Boolean
    Dim LicenseProblemShow As Boolean
    Dim DomainLicenseProblemShow As Boolean

End Class
