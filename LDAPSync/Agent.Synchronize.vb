' Builds the lists of attributes to read from the source directory and to write to the destination
' from the configured field mappings. It then composes an LDAP filter: either a delta filter
' comparing the change-tracking field with the last run's highest committed USN, or a full filter
' on the object class. Each included container is then searched in turn, and its results go to
' SynchronizeDestination. The attribute maps are member state that this method only adds to,
' always behind a ContainsKey check, so repeated mappings or a repeated call create no duplicate
' keys.
Option Compare Text
Option Explicit On
Option Strict On

Imports RunHistoryItem.enumRunStatus
Imports SOLVERIXCommon
Imports System.DirectoryServices
Imports App.Text

Partial Public Class Agent
#Region "Member variables"
    'Wir legen die erstellende Funktion für die Synchronisation in einer eigenen Datei ab, da diese sonst unübersichtlich werden würde

#End Region

#Region "Synchronize"
    'Eine zu synchronisierende Synchronisation wird übergeben und dann wird in Synchronizer stattgefunden
    Public Function Synchronize() As enumProcessingOptions
        ' Holds the outcome of the latest SynchronizeDestination call; with several containers,
        ' each container's outcome replaces the previous one.
        Dim result As enumProcessingOptions
        Dim searcher As DirectorySearcher
        Dim strFilter As String
        Dim results As SearchResultCollection

#Region "Querying"
        'Wir legen fest, welche Eigenschaften zu suchen von vorgegebenen Property-Mappings abhängen. Also ändert 
        'sich der State abhängig von der Synchronisation.
        For Each mapping As AttributeMapping In Settings.FieldMapping
            ' Only Direct mappings name a real source attribute, so other mapping types add
            ' nothing to the list of attributes requested from the source.
            If mapping.MappingType = AttributeMappingBase.MappingTypes.Direct Then
                Select Case mapping.SourceValue.ToUpper
                    ' Pseudofields are not read from the directory and so are kept out of the
                    ' requested attributes; the match uses the upper-cased value, so spelling case
                    ' does not matter.
                    Case "DNBASE", NativeBridge.DecodeString(2874), NativeBridge.DecodeString(2888)     'Pseudofields
                    Case Else
                        ' Keys are stored lower-cased, so two mappings using "Mail" and "mail"
                        ' yield a single requested attribute.
                        If Not _sourceAttributeMap.ContainsKey(mapping.SourceValue.ToLower) Then
                            If DebugMode Then LogToFile(NativeBridge.DecodeString(2900) & mapping.SourceValue.ToLower)
                            _sourceAttributeMap.Add(mapping.SourceValue.ToLower, mapping.SourceValue.ToLower)
                        End If
                End Select
            End If
        Next

        ' The delta field is requested too, so its value comes back with each object; an empty
        ' name or the excluded decoded name adds nothing.
        Select Case Settings.ObjectDeltaSynchronizationFieldName.ToLower
            Case NativeBridge.DecodeString(2984), ""
            Case Else
                If Not _sourceAttributeMap.ContainsKey(Settings.ObjectDeltaSynchronizationFieldName.ToLower) Then
                    If DebugMode Then LogToFile(NativeBridge.DecodeString(2994) & Settings.ObjectDeltaSynchronizationFieldName.ToLower)
                    _sourceAttributeMap.Add(Settings.ObjectDeltaSynchronizationFieldName.ToLower, Settings.ObjectDeltaSynchronizationFieldName.ToLower)
                End If
        End Select

        ' Unlike the source side, every mapping type contributes its destination field, except
        ' three reserved names compared after upper-casing.
        For Each fieldmap As AttributeMapping In Settings.FieldMapping
            Select Case fieldmap.DestinationField.ToUpper
                Case NativeBridge.DecodeString(3078), NativeBridge.DecodeString(3090), NativeBridge.DecodeString(3104)
                Case Else
                    If Not _destinationAttributeMap.ContainsKey(fieldmap.DestinationField.ToLower) Then
                        If DebugMode Then LogToFile(NativeBridge.DecodeString(3116) & fieldmap.DestinationField.ToLower)
                        _destinationAttributeMap.Add(fieldmap.DestinationField.ToLower, fieldmap.DestinationField.ToLower)
                    End If
            End Select
        Next

        ' When a destination sync-info field is configured, it is added so it is read and written
        ' alongside the mapped fields.
        Select Case Settings.DestSynchInfoField.ToLower
            Case NativeBridge.DecodeString(3210), ""
            Case Else
                If Not _destinationAttributeMap.ContainsKey(Settings.DestSynchInfoField.ToLower) Then
                    If DebugMode Then LogToFile(NativeBridge.DecodeString(3220) & Settings.DestSynchInfoField.ToLower)
                    _destinationAttributeMap.Add(Settings.DestSynchInfoField.ToLower, Settings.DestSynchInfoField.ToLower)
                End If
        End Select

        ' Built only after all additions, so the array also contains the sync-info field added
        ' above.
        _destinationAttributes = _utilities.iCollToArray(_destinationAttributeMap.Keys)
#End Region

#Region "Apply LDAP filter"
        'Wir fügen dem LDAP-Filter noch die Einschränkungen des belasteten Querydefinitionobjekts hinzu
        If Settings.SynchronisationType = Synchronisation.enumSynchronisationType.DeltaSynch And Not _forceFullSync Then
            ' Delta filtering applies only to a DeltaSynch run without a forced full sync; an
            ' extra source condition is combined into the same filter.
            If Settings.SourceLDAPCondition <> "" Then
                strFilter = NativeBridge.DecodeString(3314) & Settings.ObjectDeltaSynchronizationFieldName & NativeBridge.DecodeString(3324) & RunHistoryItem.lastRunHighestCommittedUSN & NativeBridge.DecodeString(3332) & Settings.SourceObjectClass & NativeBridge.DecodeString(3364) & Settings.SourceLDAPCondition & NativeBridge.DecodeString(3372)
            Else
                If Settings.Verbose Then LogToFile(NativeBridge.DecodeString(3380) & Settings.ObjectDeltaSynchronizationFieldName & NativeBridge.DecodeString(3510) & RunHistoryItem.lastRunHighestCommittedUSN)
                ' Without an extra condition, the filter restricts only by the delta field against
                ' the stored USN and the object class.
                strFilter = NativeBridge.DecodeString(3518) & Settings.ObjectDeltaSynchronizationFieldName & NativeBridge.DecodeString(3528) & RunHistoryItem.lastRunHighestCommittedUSN & NativeBridge.DecodeString(3536) & Settings.SourceObjectClass & NativeBridge.DecodeString(3568)
            End If
        Else
            ' Full runs take every object of the source class, narrowed only by the optional extra
            ' condition.
            If Settings.SourceLDAPCondition <> "" Then
                strFilter = NativeBridge.DecodeString(3576) & Settings.SourceObjectClass & NativeBridge.DecodeString(3610) & Settings.SourceLDAPCondition & NativeBridge.DecodeString(3618)
            Else
                strFilter = NativeBridge.DecodeString(3626) & Settings.SourceObjectClass & NativeBridge.DecodeString(3656)
            End If
        End If
#End Region

#Region "Search Directory"
        ' Each container is searched on its own; a blank or whitespace-only entry binds to the
        ' server without a container part.
        For Each container As String In Settings.SourceConnection.IncludeContainerDnList
            ' A stop request is only honoured between containers, so a container already being
            ' processed runs to the end first.
            If StopRequested Then
                LogToFile(NativeBridge.DecodeString(3662))
                RunHistoryItem.RunStatus = Aborted
                Return result
            End If

            ' Counters restart for every container, so progress reflects the current container
            ' only.
            _counter = 0
            _pendingCount = 0

            Dim path As String
            If Trim(container) = "" Then
                path = NativeBridge.DecodeString(3712) & Settings.SourceConnection.DirectoryServer
            Else
                path = NativeBridge.DecodeString(3730) & Settings.SourceConnection.DirectoryServer & NativeBridge.DecodeString(3748) & container
            End If

            RaiseEvent StatusChanges(enumStatus.QueryingSourceForChanges, path)
            LogToFile(NativeBridge.DecodeString(3754) & path & NativeBridge.DecodeString(3834))
            If DebugMode Then LogToFile(NativeBridge.DecodeString(3884) & path & NativeBridge.DecodeString(3956) & strFilter & NativeBridge.DecodeString(3990) & Join(_utilities.iCollToArray(_sourceAttributeMap.Keys), NativeBridge.DecodeString(4020)) & NativeBridge.DecodeString(4026) & Settings.SourceSearchScope & NativeBridge.DecodeString(4064) & Settings.SourceConnection.User)

            Try
                searcher = New DirectorySearcher(AuthDirectoryEntry(path, Settings.SourceConnection.User, Settings.SourceConnection.Password, Settings.SourceConnection.BindingOptions), strFilter, _utilities.iCollToArray(_sourceAttributeMap.Keys), Settings.SourceSearchScope)
                ' Paging with 100 entries per page is set only for Active Directory connections;
                ' other directory types keep the searcher default.
                If Settings.SourceConnection.DirectoryType = DirectoryConnection.enumDirectoryType.ActiveDirectory Then searcher.PageSize = 100
            Catch ex As Exception
                ' A failure to build the searcher is re-raised with the connection string and the
                ' original description attached.
                Err.Raise(Err.Number, Nothing, NativeBridge.DecodeString(4088) & Settings.SourceConnection.ConnectionString & NativeBridge.DecodeString(4272) & Err.Description, Nothing, Nothing)
                Exit Function
            End Try

            Try
                If Settings.SourceConnection.AsynchronousQuery Then CallByName(searcher, "Asynchronous", CallType.Set, True) ' late-bound: Mono's DirectorySearcher has no Asynchronous
                results = searcher.FindAll
            Catch ex As Exception
                ' The critical counter is raised before rethrowing, so the run history records the
                ' failed search even though the exception ends the method and skips the remaining
                ' containers.
                RunHistoryItem.CounterCritical += 1
                Throw New Exception(NativeBridge.DecodeString(4280) & ex.Source & NativeBridge.DecodeString(4662) & ex.Message, ex)
            End Try

            _pendingCount = results.Count
            ' Overwritten for each container, so after several containers it holds the last
            ' container's count.
            RunHistoryItem.SourceObjectCounter = _pendingCount
            LogToFile(NativeBridge.DecodeString(4668) & _pendingCount)
            LogToFile(NativeBridge.DecodeString(4726))

            RaiseEvent StatusChanges(enumStatus.ProvisioningSourceObjects, path)
            Try
                result = SynchronizeDestination(results)
            Finally
                ' Results and searcher are released before the next container is queried, also
                ' when the destination fails.
                results.Dispose()
                searcher.Dispose()
            End Try

            If DebugMode Then LogToFile(NativeBridge.DecodeString(4834))
            ' Forcing a collection and waiting for finalizers reclaims the disposed search objects
            ' before the next container is queried.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Next
#End Region

        ' The returned value is the outcome of the last container processed.
        Return result

    End Function
#End Region
End Class
