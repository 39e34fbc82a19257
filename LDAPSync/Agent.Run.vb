Partial Public Class Agent

    ''' <summary>
    ''' Runs the definition in Settings for SynchronisationProject. commitChanges False makes a test run;
    ''' synchronisationType "F", "D" or "FD" overrides the definition's type for this run (FullSynch,
    ''' DeltaSynch, FullSyncButStoreDeltaInformation). Returns the processing option the run ended with,
    ''' so a caller running several definitions can stop on StopAll.
    ''' </summary>
    Public Function RunSynchronisation(ByVal commitChanges As Boolean, Optional ByVal synchronisationType As String = "") As enumProcessingOptions
        ' Without an exception before its first assignment, result keeps the enum's zero value,
        ' and that is what FinishRun and the caller receive.
        Dim result As enumProcessingOptions
        ' CommitChanges and SynchronisationType are saved so that this run's overrides, and
        ' LicenceAllowsCommit switching commits off, are undone after FinishRun, even when the run
        ' ended in the Catch.
        Dim savedCommitChanges As Boolean = Settings.CommitChanges
        Dim savedType As Synchronisation.enumSynchronisationType = Settings.SynchronisationType

        StopRequested = False
        _forceFullSync = False
        ' _dnCache is cleared so DNs resolved by ResolveDN in an earlier run are not reused with
        ' other settings.
        _sourceAttributeMap.Clear() : _destinationAttributeMap.Clear() : _dnCache.Clear()
        ' HighestCommitedUSN starts at "0"; RunSteps writes whatever value it holds at the end of
        ' a complete delta pass to the USN file.
        RunHistoryItem = New RunHistoryItem With {.SynchronisationID = Settings.Name, .RunStartDate = Now, .RunByUser = Environment.UserName, .RunAtComputerName = Environment.MachineName, .HighestCommitedUSN = "0"}
        RaiseEvent StatusChanges(enumStatus.Preparing, Settings.Name)
        Try
            Settings.CommitChanges = commitChanges
            ' UCase makes "fd" equal to "FD"; any other value, including the empty default, keeps
            ' the definition's own type.
            Select Case UCase(synchronisationType)
                Case "F" : Settings.SynchronisationType = Synchronisation.enumSynchronisationType.FullSynch
                Case "D" : Settings.SynchronisationType = Synchronisation.enumSynchronisationType.DeltaSynch
                Case "FD" : Settings.SynchronisationType = Synchronisation.enumSynchronisationType.FullSyncButStoreDeltaInformation
            End Select
            ' Even when a CheckingOnline handler returns a stop option, the log file is still
            ' opened and FinishRun still runs; only the business rules and steps are skipped.
            result = RaiseGlobalEvent(enumEvent.CheckingOnline, Settings.Name)
            OpenLogFile()
            ' The return value is ignored here: the call is made so an exhausted licence switches
            ' CommitChanges off before it is recorded on the next line.
            LicenceAllowsCommit()
            RunHistoryItem.CommitChanges = Settings.CommitChanges
            ' This relies on the enum's numeric order: any option below
            ' StopProcessingCurrentDestinationDirectory lets the run go on.
            If result < enumProcessingOptions.StopProcessingCurrentDestinationDirectory Then result = ProcessBusinessRules(enumEvent.General_BeforeStartingSynchronizationProject, Nothing, Nothing)
            If result < enumProcessingOptions.StopProcessingCurrentDestinationDirectory Then result = RunSteps()
        Catch ex As Exception
            ' A step that already counted its failure is not counted twice.
            RunHistoryItem.CounterCritical = Math.Max(RunHistoryItem.CounterCritical, 1)
            ' FinishRun only derives a status while it is still Running, so CriticalError set here
            ' is kept.
            RunHistoryItem.RunStatus = RunHistoryItem.enumRunStatus.CriticalError
            LogToFile("Critical error, the run ends: " & ex.Message)
        End Try
        ' FinishRun sits outside the Try, so it runs after success and after a caught exception
        ' alike, including a failed OpenLogFile, when LogToFile only raises NewLogEntry.
        FinishRun(result)
        Settings.CommitChanges = savedCommitChanges
        Settings.SynchronisationType = savedType
        Return result
    End Function

    ''' <summary>
    ''' The steps between the open log and the end. Options 3 to 5 end the run.
    ''' </summary>
    Private Function RunSteps() As enumProcessingOptions
        ' Both stay False for a FullSynch run, because only the delta check below sets them.
        Dim fullSync, onlyReverseLookUp As Boolean
        ' When Synchronize is skipped, result stays at the zero value, so Deprovision can still
        ' run.
        Dim result As enumProcessingOptions
        CheckSettings()
        DeleteOldLogFiles(RunHistoryItem.LogFileDirectory)
        ' Both DeltaSynch and FullSyncButStoreDeltaInformation go through the delta check.
        If Settings.SynchronisationType <> Synchronisation.enumSynchronisationType.FullSynch Then
            CheckDirectoryServerForDeltaChanges(fullSync, onlyReverseLookUp)
            _forceFullSync = fullSync
        End If
        ' OnlyDelete skips the synchronize pass and goes straight to deprovisioning.
        If Not onlyReverseLookUp AndAlso Settings.UpdateMode <> Synchronisation.enumUpdateMode.OnlyDelete Then
            result = Synchronize()
            ' Only a whole pass stores the USN (see SynchronizeSourceToTarget).
            If Not StopRequested AndAlso result < enumProcessingOptions.StopProcessingCurrentDestinationDirectory AndAlso Settings.SynchronisationType <> Synchronisation.enumSynchronisationType.FullSynch Then
                ' WriteAllText replaces the file's contents, so it holds only the latest USN; an
                ' IO failure here reaches RunSynchronisation's Catch and makes the run critical.
                IO.File.WriteAllText(RunHistoryItem.USNFilePath, RunHistoryItem.HighestCommitedUSN)
            End If
        End If
        If StopRequested OrElse result >= enumProcessingOptions.StopProcessingCurrentDestinationDirectory Then Return result
        ' Other update modes never deprovision, and Synchronize's result is returned unchanged.
        If Settings.UpdateMode = Synchronisation.enumUpdateMode.All OrElse Settings.UpdateMode = Synchronisation.enumUpdateMode.OnlyDelete Then result = Deprovision()
        Return result
    End Function

    ''' <summary>
    ''' Deletes the destination objects whose source object is gone or excluded, found as RedundantObjectOptions says
    ''' (a full synchronisation looks them up in reverse), at most LimitDeletionPercentage of each destination's objects.
    ''' </summary>
    Public Function Deprovision() As enumProcessingOptions
        Dim result As enumProcessingOptions
        Dim gone As List(Of String) = Nothing
        Dim ouia As ObjectUniqueIdentifyingAttributeMapping = Settings.ObjectUniqueIdentifyingAttributeMapping.GetMappingForDestinationObjectClass(Settings.DestObjectClass)
        ' A run that is not a plain delta, or a delta forced to full by the delta check, always
        ' uses reverse lookup; only a genuine delta run honours RedundantObjectOptions.
        Dim options As Synchronisation.enumRedundantOptions = If(Settings.SynchronisationType <> Synchronisation.enumSynchronisationType.DeltaSynch OrElse _forceFullSync, Synchronisation.enumRedundantOptions.useReverseLookup, Settings.RedundantObjectOptions)
        If options = Synchronisation.enumRedundantOptions.useExchange55isDeletedSearch Then
            LogToFile("No deprovisioning: useExchange55isDeletedSearch needs an Exchange 5.5 directory, which this version does not support.")
            Return result
        End If
        ' The deleted source values are fetched once and shared by every destination; for the
        ' other options gone stays Nothing.
        If options = Synchronisation.enumRedundantOptions.useActiveDirectoryTombStoneFunctionality Then gone = DeletedSourceValues(ouia)
        For Each destConnection As DestinationDirectoryConnection In Settings.DestinationConnection
            Dim total As Integer
            Dim redundant = RedundantObjects(destConnection, ouia, gone, total)
            ' LimitDeletionPercentage acts as a fraction: 0.1 with 250 objects gives 25 deletions,
            ' while 0.1 with 9 objects floors 0.9 to 0, so nothing is deleted.
            Dim limit As Integer = Math.Floor(total * Settings.LimitDeletionPercentage)
            RaiseEvent StatusChanges(enumStatus.Deprovisioning, destConnection.DirectoryServer)
            If redundant.Count > limit Then LogToFile(redundant.Count & " of " & total & " objects are redundant; LimitDeletionPercentage allows " & limit & " deletions, the others are left.")
            ' Only the first limit entries in the order RedundantObjects returns are handled; the
            ' rest remain for a later run.
            For Each entry In redundant.Take(limit)
                If StopRequested Then Exit For
                Try
                    ' The check runs per object, so the run turns into a test run partway through
                    ' once the licence count is reached.
                    Dim commit As Boolean = LicenceAllowsCommit()
                    Dim objectResult As enumProcessingOptions = ObjectEvent(enumEvent.DestinationDirectory_BeforeDeletingObject, If(commit, "Deleting ", "Test run, would delete ") & entry.Path, Nothing, entry, destConnection)
                    ' result keeps the highest stop option seen across destinations.
                    If objectResult >= enumProcessingOptions.StopProcessingCurrentDestinationDirectory Then
                        result = Math.Max(result, objectResult)
                        Exit For
                    End If
                    ' Only ContinueAfterBusinessRuleProcessing deletes; other options below the
                    ' stop range skip just this object. CounterDelete also counts test-run
                    ' deletions.
                    If objectResult = enumProcessingOptions.ContinueAfterBusinessRuleProcessing Then
                        ' In a single-line If the colon puts both statements under the condition,
                        ' so objectHandled rises only on committed deletions.
                        If commit Then entry.DeleteTree() : ProjectFiles.objectHandled += 1
                        RunHistoryItem.CounterDelete += 1
                    End If
                Catch ex As Exception
                    ' A failing deletion is counted and the loop moves on to the next entry.
                    RunHistoryItem.CounterError += 1
                    LogToFile("Error deleting " & entry.Path & ": " & ex.Message)
                End Try
            Next
            ' The inner Exit For fires from StopProcessingCurrentDestinationDirectory upwards, but
            ' only StopProcessingCurrentSynchronization or higher leaves this loop; a lower stop
            ' moves on to the next destination.
            If StopRequested OrElse result >= enumProcessingOptions.StopProcessingCurrentSynchronization Then Exit For
        Next
        Return result
    End Function

    Private Sub OpenLogFile()
        Dim folder As String = DetermineLogFileDirectory(SynchronisationProject)
        Try
            ' CreateDirectory does nothing when the folder already exists.
            IO.Directory.CreateDirectory(folder)
        Catch ex As Exception
            RaiseGlobalEvent(enumEvent.FatalErr_CannotCreateLogFolder, folder & ": " & ex.Message)
            ' The rethrow reaches RunSynchronisation's Catch before _currentLogFile is set, so
            ' that error line only goes out as NewLogEntry.
            Throw
        End Try
        RunHistoryItem.LogFileDirectory = folder & IO.Path.DirectorySeparatorChar
        ' The USN file is kept per definition, next to the logs, under the escaped definition
        ' name.
        RunHistoryItem.USNFilePath = IO.Path.Combine(folder, EscapeFileName(Settings.Name) & "_" & Settings.highestCommittedUSNFileName)
        ' The start time down to the second, year first, makes log names sort by run.
        _currentLogFile = IO.Path.Combine(folder, Settings.LogFileName & "_" & Format(RunHistoryItem.RunStartDate, "yyyyMMdd_HHmmss") & ".log")
        RunHistoryItem.LogFilePath = _currentLogFile
        ' The header is written only after _currentLogFile is set, so it lands in the new file.
        WriteLogFileHeader()
        RaiseEvent LogFileNameChanged(_currentLogFile)
    End Sub

    ''' <summary>
    ''' The end of the run: status and last line, compressed log, reports, mail and the history entry.
    ''' </summary>
    Private Sub FinishRun(ByVal result As enumProcessingOptions)
        Dim tmpText As String = "", tmpHTML As String = ""
        RaiseEvent StatusChanges(enumStatus.Finalizing, Settings.Name)
        With RunHistoryItem
            If .RunStatus = RunHistoryItem.enumRunStatus.Running Then
                ' Abort takes precedence over errors, so an aborted run with errors is reported as
                ' Aborted.
                If StopRequested OrElse result >= enumProcessingOptions.StopProcessingCurrentDestinationDirectory Then
                    .RunStatus = RunHistoryItem.enumRunStatus.Aborted
                ElseIf .CounterError > 0 Then
                    .RunStatus = RunHistoryItem.enumRunStatus.SuccessfullyFinishedWithErrors
                Else
                    .RunStatus = RunHistoryItem.enumRunStatus.SuccessfullyFinishedNoError
                End If
            End If
            ' A clean run gets an empty alert; any other gets the status appended, such as " -
            ' Aborted".
            .Alert = If(.RunStatus = RunHistoryItem.enumRunStatus.SuccessfullyFinishedNoError, "", " - " & .RunStatus.ToString)
            .RunFinishedDate = Now
            LogToFile(.RunStatus.ToString & ": created " & .CounterCreated & ", changed " & .CounterChanged & ", deleted " & .CounterDelete & ", errors " & .CounterError & ", critical " & .CounterCritical & ".")
        End With
        Try
            ' Compression and reports share one Catch, so a compression failure also skips the
            ' reports; SendMail still runs with whatever text was produced.
            If Settings.CompressLogFile <> Synchronisation.enumCompressionOptions.DoNotCompress AndAlso _currentLogFile <> "" Then App.Directory.CompressionUtilities.CompressFile(_currentLogFile)
            CreateReports(tmpText, tmpHTML)
        Catch ex As Exception
            LogToFile(ex.Message)
        End Try
        SendMail(tmpText, tmpHTML)
        Try
            ' The original is deleted only when the .gz exists, and the history then points to the
            ' compressed file.
            If Settings.CompressLogFile = Synchronisation.enumCompressionOptions.CompressDeleteOriginal AndAlso IO.File.Exists(_currentLogFile & ".gz") Then
                IO.File.Delete(_currentLogFile)
                RunHistoryItem.LogFilePath = _currentLogFile & ".gz"
            End If
        Catch ex As Exception
            LogToFile(ex.Message)
        End Try
        SynchronisationProject.RunHistory.Add(RunHistoryItem)
        ' From here on LogToFile only raises NewLogEntry.
        _currentLogFile = Nothing
        RaiseEvent StatusChanges(enumStatus.Finished, Settings.Name)
    End Sub

    ''' <summary>
    ''' False once objectHandled has reached ProjectFiles.MaxObjectsLicensed (0 without a licence): the
    ''' run then goes on as a test run, and CommittingChanges tells the window why.
    ''' </summary>
    Public Function LicenceAllowsCommit() As Boolean
        ' With MaxObjectsLicensed 500 and objectHandled 500 commits stop; because CommitChanges
        ' then stays False until RunSynchronisation restores it, the message appears once per run.
        If Settings.CommitChanges AndAlso ProjectFiles.objectHandled >= ProjectFiles.MaxObjectsLicensed Then
            Dim message As String = "The licence covers " & ProjectFiles.MaxObjectsLicensed & " objects and " & ProjectFiles.objectHandled & " have been handled: no more changes are committed, the run goes on as a test run."
            Settings.CommitChanges = False
            LogToFile(message)
            RaiseGlobalEvent(enumEvent.CommittingChanges, message)
        End If
        Return Settings.CommitChanges
    End Function

    ''' <summary>
    ''' Appends a line to the run's log file, if one is open, and passes it on as NewLogEntry. A file that
    ''' cannot be written is reported once and dropped.
    ''' </summary>
    Public Sub LogToFile(ByVal Text As String)
        ' In Visual Basic a Nothing string equals "", so with no open file the write is skipped.
        If _currentLogFile <> "" Then
            Try
                IO.File.AppendAllText(_currentLogFile, Text & vbCrLf)
            Catch ex As Exception
                ' Clearing the path stops further writes, so the failure is reported once.
                _currentLogFile = Nothing
                RaiseGlobalEvent(enumEvent.FatalErr_CannotWriteLogFile, ex.Message)
            End Try
        End If
        RaiseEvent NewLogEntry(Text)
    End Sub

    Public Sub WriteEventLog(ByVal Text As String)
        LogToFile(Text)
    End Sub

    Private Function RaiseGlobalEvent(ByVal EventID As enumEvent, ByVal Message As String) As enumProcessingOptions
        Dim options As enumProcessingOptions
        ' options starts at the zero value and is returned as the handlers leave it, zero when no
        ' handler changes it.
        RaiseEvent GlobalEvent(EventID, Message, Settings, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, options)
        Return options
    End Function

End Class
