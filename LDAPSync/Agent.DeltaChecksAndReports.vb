' Decides whether a sync run must be full, delta, or reverse-lookup only, tests objects against an
' exclusion list, builds the end-of-run text and HTML reports, and decides per object whether a
' destination entry needs writing. CheckDirectoryServerForDeltaChanges fills the current and
' last-run change markers in RunHistoryItem and signals its decision through ByRef flags.
' ObjectNeedsUpdating then compares per-object markers under the same settings, also honouring the
' shared _forceFullSync field. CreateReports reads the counters accumulated in RunHistoryItem
' during the run. Option Compare Text makes every string =, <>, >= and Select Case comparison here
' case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.DirectoryServices
Imports System.security.principal
Imports System.IO.Path
Imports System.Diagnostics.EventLog
Imports App.Text

Partial Public Class Agent

    ''' <summary>
    ''' Prüft, ob seit dem letzten Durchlauf Änderungen am Directory Server vorgenommen wurden
    ''' </summary>
    Public Sub CheckDirectoryServerForDeltaChanges(ByRef boolFullSync As Boolean, ByRef boolOnlyReverseLookUp As Boolean)

        ' Results leave only through the ByRef flags: boolFullSync is set on every path that gets
        ' past the first Select, while boolOnlyReverseLookUp is only ever set to True, so the
        ' caller must reset it before calling.
        Dim sourceObject As DirectoryEntry

        'get the current highest committed USN
        Select Case LCase(Me.Settings.DirectoryDeltaSynchronizationFieldName)
            ' The field name is lower-cased and matched case-insensitively; one configured value
            ' uses the current timestamp as the marker instead of a directory attribute.
            Case NativeBridge.DecodeString(31414)
                Me.RunHistoryItem.CurrentHighestCommitedUSN = Now.ToString
            ' An empty field name or the other special value stores 0 rather than querying the
            ' server.
            Case "", NativeBridge.DecodeString(31424)
                Me.RunHistoryItem.CurrentHighestCommitedUSN = 0
            ' Any other field name is read as an attribute from an entry bound on the source
            ' server with the source credentials and binding options.
            Case Else
                Try
                    'check, if we have a connection to the directory service
                    sourceObject = authDirectoryEntry(NativeBridge.DecodeString(31440) & Me.Settings.SourceConnection.DirectoryServer & NativeBridge.DecodeString(31458), Me.Settings.SourceConnection.User, Me.Settings.SourceConnection.Password, Me.Settings.SourceConnection.BindingOptions)

                    ' LDAPValue2's result is converted with CStr so the marker is kept as text.
                    Me.RunHistoryItem.CurrentHighestCommitedUSN = CStr(LDAPValue2(sourceObject, Me.Settings.DirectoryDeltaSynchronizationFieldName))
                Catch ex As Exception
                    ' Err.Raise keeps the original error number but replaces the message with one
                    ' naming the server, the field and the original description, so the caller
                    ' sees which setting failed.
                    Err.Raise(Err.Number, , NativeBridge.DecodeString(31478) & Me.Settings.SourceConnection.DirectoryServer & NativeBridge.DecodeString(31700) & Me.Settings.DirectoryDeltaSynchronizationFieldName & NativeBridge.DecodeString(31744) & Err.Description)
                End Try
        End Select

        ' Normalises a missing marker to an empty string so the single empty check below covers
        ' both cases.
        If Me.RunHistoryItem.CurrentHighestCommitedUSN Is Nothing Then Me.RunHistoryItem.CurrentHighestCommitedUSN = ""

        'without a current USN value a full synch is necessary
        If Me.RunHistoryItem.CurrentHighestCommitedUSN = "" Then
            ' With no current marker nothing can be compared, so a full sync is forced regardless
            ' of the configured synchronisation type.
            LogToFile(NativeBridge.DecodeString(31752) & Me.Settings.DirectoryDeltaSynchronizationFieldName & NativeBridge.DecodeString(31922))
            boolFullSync = True
            Exit Sub
        End If

        ' From here on boolFullSync is cleared first and re-set only by the file checks below.
        boolFullSync = False

        'Only check if Synchronisation type is 'Delta'
        If Me.Settings.SynchronisationType <> Synchronisation.enumSynchronisationType.DeltaSynch Then Exit Sub

        ' The USN file stores the marker of the last run; if it is missing, an empty file is
        ' created so the next run takes the empty-file branch instead of this one.
        If Not File.Exists(Me.RunHistoryItem.USNFilePath) Then
            'first run or file has been deleted --> create file and do full sync
            Dim writeUSN As StreamWriter = File.CreateText(Me.RunHistoryItem.USNFilePath)
            writeUSN.Close()

            ' The message is logged only in verbose mode, unlike the empty-file and comparison
            ' messages.
            If Me.Settings.Verbose Then LogToFile(NativeBridge.DecodeString(31984))

            'forcing full sync
            boolFullSync = True
            Exit Sub
        End If

        ' An existing but empty file also forces a full sync and resets the last-run marker to 0.
        If (New FileInfo(Me.RunHistoryItem.USNFilePath)).Length = 0 Then
            'empty file --> do full sync
            LogToFile(NativeBridge.DecodeString(32542))
            boolFullSync = True
            Me.RunHistoryItem.lastRunHighestCommittedUSN = 0
            Exit Sub
        End If

        'Read the file content and store the value in lastRunHighestCommittedUSN
        Dim readUSN As StreamReader = New StreamReader(Me.RunHistoryItem.USNFilePath)

        'last highest committed USN read from file
        Me.RunHistoryItem.lastRunHighestCommittedUSN = readUSN.ReadLine

        'Close file after reading
        readUSN.Close()

        ' Only the first line of the file is used. Both conditions must hold to skip data changes:
        ' the stored marker must be at least the current one and HighestCommitedUSN must be above
        ' 0; otherwise the run proceeds as a delta with no flag changed.
        If Me.RunHistoryItem.lastRunHighestCommittedUSN >= Me.RunHistoryItem.CurrentHighestCommitedUSN And Me.RunHistoryItem.HighestCommitedUSN > 0 Then
            'no changes have been made
            LogToFile(NativeBridge.DecodeString(32220))
            ' Only the reverse lookup is requested; boolFullSync stays False.
            boolOnlyReverseLookUp = True
        Else
            ' The log records the stored marker together with HighestCommitedUSN for comparison.
            LogToFile(NativeBridge.DecodeString(32324) & Me.RunHistoryItem.lastRunHighestCommittedUSN & NativeBridge.DecodeString(32480) & Me.RunHistoryItem.HighestCommitedUSN)
        End If

    End Sub

    ''' <summary>
    ''' Checks, if an object is in the exclude list
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function objectExcluded(ByVal Path As String) As Boolean

        ' Entries are matched as substrings of the path, not as exact DNs, so one entry can
        ' exclude a whole subtree.
        Dim strExcludeGuID As String

        ' A Nothing list, blank entries and no match all fall through to the implicit Boolean
        ' default of False.
        If Not Me.Settings.excludeDNList Is Nothing Then
            For Each strExcludeGuID In Me.Settings.excludeDNList
                ' Both sides are lower-cased; for example the path "CN=Max,OU=Temp,DC=x" with
                ' entry " ou=temp" is excluded, while an entry of "   " is ignored.
                If (Not Trim(strExcludeGuID) = "") And LCase(Path).Contains(LCase(strExcludeGuID)) Then
                    Return True
                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Both ByRef strings are cleared and rebuilt, so any text passed in is discarded; only the
    ''' HTML version is written to disk, the text version is returned to the caller.
    ''' </summary>
    Public Sub CreateReports(ByRef tmpText As String, ByRef tmpHTML As String)
        ' Any failure, including building the strings, is rethrown as a new exception carrying
        ' only the source and message of the original.
        Try
            'text report
            tmpText = ""
            tmpText = tmpText & My.Application.Info.Title
            tmpText = tmpText & NativeBridge.DecodeString(43372) & My.Application.Info.Copyright & NativeBridge.DecodeString(43392) & My.Application.Info.Version.ToString & NativeBridge.DecodeString(43420) & My.Application.Info.CompanyName
            tmpText = tmpText & NativeBridge.DecodeString(43448)
            tmpText = tmpText & NativeBridge.DecodeString(43540) & Me.Settings.Name & NativeBridge.DecodeString(43598) & Now
            tmpText = tmpText & NativeBridge.DecodeString(43624)
            tmpText = tmpText & My.Application.Info.ProductName & NativeBridge.DecodeString(43716) & Me.Settings.UniqueId & NativeBridge.DecodeString(43780) & Me.Settings.CommitChanges
            tmpText = tmpText & NativeBridge.DecodeString(43820)
            tmpText = tmpText & Me.RunHistoryItem.CounterCreated & NativeBridge.DecodeString(43912)
            tmpText = tmpText & Me.RunHistoryItem.CounterChanged & NativeBridge.DecodeString(43980)
            tmpText = tmpText & Me.RunHistoryItem.CounterDelete & NativeBridge.DecodeString(44048)
            ' The alert line appears only when an alert was recorded during the run.
            If Not Me.RunHistoryItem.Alert = "" Then
                tmpText = tmpText & Me.RunHistoryItem.Alert
            End If
            tmpText = tmpText & Me.RunHistoryItem.CounterUniquenessConflicts & NativeBridge.DecodeString(44116)
            tmpText = tmpText & Me.RunHistoryItem.CounterError & NativeBridge.DecodeString(44282)
            tmpText = tmpText & Me.RunHistoryItem.CounterCritical & NativeBridge.DecodeString(44332)
            tmpText = tmpText & NativeBridge.DecodeString(44400)
            ' Elapsed time is Now minus RunStartDate as a TimeSpan, e.g. 5 minutes 12 seconds
            ' prints as 00:05:12 followed by fractional seconds.
            tmpText = tmpText & NativeBridge.DecodeString(44492) & (Now - Me.RunHistoryItem.RunStartDate).ToString

            'html report
            tmpHTML = ""
            ' The HTML report carries the same facts in the same order as the text report, wrapped
            ' in markup fragments.
            tmpHTML = tmpHTML & NativeBridge.DecodeString(44524) & My.Application.Info.Title & NativeBridge.DecodeString(44768)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(44780) & Me.Settings.Name & NativeBridge.DecodeString(44944) & Now & NativeBridge.DecodeString(44970)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(44982) & My.Application.Info.Copyright & NativeBridge.DecodeString(45014) & My.Application.Info.Version.ToString & NativeBridge.DecodeString(45042) & My.Application.Info.CompanyName & NativeBridge.DecodeString(45088) & My.Application.Info.CompanyName & NativeBridge.DecodeString(45096)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45116)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45132) & My.Application.Info.ProductName & NativeBridge.DecodeString(45142) & Me.Settings.UniqueId & NativeBridge.DecodeString(45206) & Me.Settings.CommitChanges & NativeBridge.DecodeString(45254)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45266)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45282) & Me.RunHistoryItem.CounterCreated & NativeBridge.DecodeString(45364)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45440) & Me.RunHistoryItem.CounterChanged & NativeBridge.DecodeString(45450)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45526) & Me.RunHistoryItem.CounterDelete & NativeBridge.DecodeString(45536)
            If Not Me.RunHistoryItem.Alert = "" Then
                tmpHTML = tmpHTML & NativeBridge.DecodeString(45612) & Me.RunHistoryItem.Alert & NativeBridge.DecodeString(45622)
            End If
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45634) & Me.RunHistoryItem.CounterUniquenessConflicts & NativeBridge.DecodeString(45644)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45818) & Me.RunHistoryItem.CounterError & NativeBridge.DecodeString(45828)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45886) & Me.RunHistoryItem.CounterCritical & NativeBridge.DecodeString(45896)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45972)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(45988) & (Now - Me.RunHistoryItem.RunStartDate).ToString & NativeBridge.DecodeString(46026)
            tmpHTML = tmpHTML & NativeBridge.DecodeString(46038)

            'write logfile
            Dim sw As StreamWriter

            'open file stream
            sw = File.CreateText(Me.RunHistoryItem.LogFileDirectory & NativeBridge.DecodeString(46094))

            'write HTML report
            sw.Write(tmpHTML)
            ' The file is created or overwritten in the run's log directory, so each call replaces
            ' the previous report there.
            sw.Flush()

            'close log file
            sw.Close()

        Catch ex As Exception

            ' The inner exception is not attached, so its stack trace is lost to callers.
            Throw New Exception(NativeBridge.DecodeString(46138) & ex.Source & NativeBridge.DecodeString(46268) & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Check,if an object still needs to be updated
    ''' </summary>
    ''' <param name="sourceObjectChangeIndicatorValue"></param>
    ''' <param name="destObject"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObjectNeedsUpdating(ByVal sourceObjectChangeIndicatorValue As String, ByVal destObject As DirectoryEntry)

        ' Declared without a type so it can hold either the attribute value or the integer 0
        ' below.
        Dim destinationObjectChangeIndicatorValue

        ' The function has no declared return type, so callers receive the Boolean boxed as
        ' Object.
        If Me.Settings.Verbose Then
            LogToFile(NativeBridge.DecodeString(32772) & Me.Settings.DestSynchInfoField & NativeBridge.DecodeString(32938))
        End If

        'the change indicator value of the destination object can only be read in delta synch with a configured info field
        If Me.Settings.SynchronisationType = Synchronisation.enumSynchronisationType.DeltaSynch And Not Me.Settings.DestSynchInfoField = "" Then
            ' Only when delta sync is configured and a destination info field is named can the
            ' stored marker be read; every other configuration updates the object unconditionally.
            destinationObjectChangeIndicatorValue = LDAPValue2(destObject, Me.Settings.DestSynchInfoField)

            ' A missing attribute becomes 0, which CStr turns into "0", so a source value of "0"
            ' would count as unchanged.
            If destinationObjectChangeIndicatorValue Is Nothing Then destinationObjectChangeIndicatorValue = 0

            If Me.Settings.Verbose Then
                LogToFile(NativeBridge.DecodeString(32946) & Me.Settings.ObjectDeltaSynchronizationFieldName & NativeBridge.DecodeString(33012) & sourceObjectChangeIndicatorValue & NativeBridge.DecodeString(33022) & destinationObjectChangeIndicatorValue)
            End If
        Else
            ' This message is logged even without verbose mode, once per object checked.
            LogToFile(NativeBridge.DecodeString(33390))
            Return True
        End If

        'If source and destination object change indicator values are not equal
        'or a full synch is done, the object has to be synced.
        If Not sourceObjectChangeIndicatorValue = CStr(destinationObjectChangeIndicatorValue) Or _forceFullSync Or Me.Settings.SynchronisationType = Synchronisation.enumSynchronisationType.FullSynch Then
            ' Markers are compared as text, case-insensitively, so "AB12" and "ab12" count as
            ' equal; the shared _forceFullSync field overrides an equal match.
            If Me.Settings.Verbose Then LogToFile(NativeBridge.DecodeString(33106))
            Return True
        Else
            ' Returning False lets the caller skip writing this object.
            If Me.Settings.Verbose Then LogToFile(NativeBridge.DecodeString(33274))
            Return False
        End If

    End Function

End Class
