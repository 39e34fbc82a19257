Partial Public Class Agent

    ''' <summary>
    ''' The DN of an ADsPath: "LDAP://server:389/cn=a,dc=b" and "LDAP://cn=a,dc=b" give "cn=a,dc=b".
    ''' </summary>
    Public Shared Function ConvertPathToDN(ByVal Path As String) As String
        Dim dn As String = Path
        If dn.Contains("://") Then dn = dn.Substring(dn.IndexOf("://") + 3)
        ' A server part ends at a "/" that comes before the first "=".
        If dn.IndexOf("/") >= 0 AndAlso dn.IndexOf("/") < dn.IndexOf("=") Then dn = dn.Substring(dn.IndexOf("/") + 1)
        Return dn
    End Function

    ''' <summary>
    ''' Provisions one source container's results into the container of each destination connection. One object's
    ''' failure is counted and logged; option 3 ends the destination, 4 and 5 the run.
    ''' </summary>
    Public Function SynchronizeDestination(ByVal results As DirectoryServices.SearchResultCollection) As enumProcessingOptions
        ' result starts at the enum's default and only rises through Math.Max, so the strongest
        ' option met on any destination is the one returned.
        Dim result, objectResult As enumProcessingOptions
        For Each destConnection As DestinationDirectoryConnection In Settings.DestinationConnection
            ' Each destination gets its own container entry, built from its server and
            ' ConnectionRootObject and bound with that connection's credentials.
            Dim destContainer As DirectoryServices.DirectoryEntry = authDirectoryEntry("LDAP://" & destConnection.DirectoryServer & "/" & destConnection.ConnectionRootObject, destConnection.User, destConnection.Password, destConnection.BindingOptions)
            Dim found As Integer = 0
            ' _counter restarts for each destination, so the progress reported through
            ' CounterChanged starts again at 1.
            _counter = 0
            ' DirectoryEntry binds lazily, so EntryExists forces a read to find out whether the
            ' container is really there.
            If Not EntryExists(destContainer) Then
                RunHistoryItem.CounterError += 1
                ' A missing container counts one error, and its option is kept in result. Continue
                ' For then skips the stop check at the end of the loop, and
                ' DestinationObjectCounter is not set for this destination.
                result = Math.Max(result, ObjectEvent(enumEvent.Err_DestinationDirectory_ContainerRequiredDoesNotExist, "The destination container " & destContainer.Path & " does not exist.", Nothing, destContainer, destConnection))
                Continue For
            End If
            For Each searchResult As DirectoryServices.SearchResult In results
                Dim cancel, ambiguous As Boolean
                Dim reason As String = ""
                ' Snapshots taken before the object is handled: errors lets the Catch tell whether
                ' the failing code already counted an error, and created lets the found test tell
                ' whether this object was created.
                Dim errors As Integer = RunHistoryItem.CounterError, created As Integer = RunHistoryItem.CounterCreated
                _counter += 1
                ' cancel and reason are read back after the event; a set cancel turns into
                ' StopRequested, which also ends every further destination.
                RaiseEvent CounterChanged(Settings, searchResult.Path, _counter, _pendingCount, cancel, reason)
                If cancel Then
                    StopRequested = True
                    LogToFile("Stop requested: " & reason)
                End If
                If StopRequested Then Exit For
                ' Excluded objects are skipped before the update limit test and add nothing to any
                ' counter.
                If objectExcluded(searchResult.Path) Then
                    LogToFile("Excluded: " & searchResult.Path)
                    Continue For
                End If
                ' The limit is tested against run-wide counters, so it holds across destinations.
                ' With LimitUpdates = 50 and 30 created plus 20 changed, this destination stops,
                ' and each later destination stops at its first object. Zero turns the limit off.
                If Settings.LimitUpdates > 0 AndAlso RunHistoryItem.CounterCreated + RunHistoryItem.CounterChanged >= Settings.LimitUpdates Then
                    LogToFile("LimitUpdates (" & Settings.LimitUpdates & ") reached, the other objects follow in the next run.")
                    Exit For
                End If
                Try
                    ' When objectExists finds more than one match, it has already counted the
                    ' error, so the object is only skipped here.
                    Dim destObject As DirectoryServices.DirectoryEntry = objectExists(searchResult, destContainer, ambiguous, destConnection)
                    If ambiguous Then Continue For
                    ' Found by distinguishedName, the object is bound without a look.
                    If destObject IsNot Nothing AndAlso Not EntryExists(destObject) Then destObject = Nothing
                    ' The If picks the mode that skips: a missing object is skipped under
                    ' OnlyUpdate, an existing one under OnlyCreate.
                    If If(destObject Is Nothing, Settings.UpdateMode = Synchronisation.enumUpdateMode.OnlyUpdate, Settings.UpdateMode = Synchronisation.enumUpdateMode.OnlyCreate) Then Continue For
                    objectResult = SynchronizeSourceToTarget(searchResult, destObject, destContainer, destConnection)
                    ' CounterCreated also rises in a test run, so found counts would-be creations
                    ' as well as existing objects.
                    If destObject IsNot Nothing OrElse RunHistoryItem.CounterCreated > created Then found += 1
                    ' This relies on the enum's order: any option from
                    ' StopProcessingCurrentDestinationDirectory upwards ends this destination, and
                    ' the stronger ones also end the run at the check below.
                    If objectResult >= enumProcessingOptions.StopProcessingCurrentDestinationDirectory Then
                        result = Math.Max(result, objectResult)
                        Exit For
                    End If
                Catch ex As Exception
                    ' An object's failure is counted once: an error the failing code counted
                    ' already is not counted again.
                    If RunHistoryItem.CounterError = errors Then RunHistoryItem.CounterError += 1
                    LogToFile("Error at " & searchResult.Path & ": " & ex.Message)
                End Try
            Next
            ' This is overwritten per destination, so after the loop it holds the count of the
            ' last destination whose container existed.
            RunHistoryItem.DestinationObjectCounter = found
            If StopRequested OrElse result >= enumProcessingOptions.StopProcessingCurrentSynchronization Then Exit For
        Next
        Return result
    End Function

    ''' <summary>
    ''' Creates the object in destContainer when destObject is Nothing, then writes each mapping's value as its options
    ''' say, the unique ID and the change marker, and moves the object to its 'path' mapping. Only a committing run
    ''' (CommitChanges and the licence) changes the directory; otherwise the changes are only logged.
    ''' </summary>
    Public Function SynchronizeObjectAttributes(ByVal update As Boolean, ByVal searchResult As DirectoryServices.SearchResult, ByVal destObject As DirectoryServices.DirectoryEntry, ByVal destContainer As DirectoryServices.DirectoryEntry, ByVal changeMarker As String, ByVal destConnection As DirectoryConnection) As enumProcessingOptions
        Dim result As enumProcessingOptions
        Dim isNew As Boolean = destObject Is Nothing
        ' commit is decided once, so every write, commit and move below behaves either as a
        ' committing run or as a test run.
        Dim commit As Boolean = LicenceAllowsCommit()
        ' changed covers mapped attributes and the move, dirty adds the unique ID and the change
        ' marker, and committed records that something actually reached the directory.
        Dim changed, dirty, committed As Boolean
        Dim target As String = ""
        If isNew Then
            Dim rdn As String = Settings.DestObjectCategoryRDNQualifier & "=" & EscapeRDN(GetSourceValueForAttributeMapping(Settings.FieldMapping(LCase(Settings.DestObjectCategoryRDNAttributeName)), searchResult, destConnection))
            ' Any option other than ContinueAfterBusinessRuleProcessing, from the handler or the
            ' business rules, leaves the object uncreated and is returned as it is.
            result = ObjectEvent(enumEvent.DestinationDirectory_BeforeCreatingNewObject, If(commit, "Creating ", "Test run, would create ") & rdn & " in " & destContainer.Path, searchResult, Nothing, destConnection)
            If result <> enumProcessingOptions.ContinueAfterBusinessRuleProcessing Then Return result
            ' Children.Add only stages the new entry; it reaches the directory at the
            ' CommitChanges below or at an intermediate commit.
            destObject = destContainer.Children.Add(rdn, Settings.DestObjectClass)
            ' Mono sends only the attributes set, the object class too.
            destObject.Properties("objectClass").Value = Settings.DestObjectClass
        End If
        For Each mapping As AttributeMapping In Settings.FieldMapping
            ' AndAlso binds tighter than OrElse, so create-only mappings are skipped for existing
            ' objects and update-only mappings for new ones.
            If mapping.UpdateType = AttributeMapping.enumUpdateType.OnlySetWhenCreatingNewObjects AndAlso Not isNew OrElse mapping.UpdateType = AttributeMapping.enumUpdateType.OnlySetWhenUpdatingExistingObjects AndAlso isNew Then Continue For
            Dim value As Object = GetSourceValueForAttributeMapping(mapping, searchResult, destConnection, destObject)
            ' The "path" mapping is never written as an attribute; its value is kept as the
            ' container to move the object into.
            If mapping.DestinationField = "path" Then
                target = CStr(value)
                Continue For
            End If
            Dim values As New List(Of Object)
            If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
                ' A byte array stays one value, any other array gives one value per element, and a
                ' single value is wrapped in a one-element array.
                For Each v As Object In If(IsArray(value) AndAlso Not TypeOf value Is Byte(), value, {value})
                    ' Only TypeCodes after DBNull (Boolean onwards) force a conversion; a value
                    ' that cannot be converted throws, and the caller logs the error for this
                    ' object.
                    If mapping.EnforceType > TypeCode.DBNull Then v = Convert.ChangeType(v, mapping.EnforceType)
                    ' Mono writes strings and byte arrays only.
                    v = If(TypeOf v Is Byte(), v, CStr(v))
                    ' Empty strings are dropped, so a mapping that yields only "" clears the
                    ' attribute.
                    If Not "".Equals(v) Then values.Add(v)
                Next
            End If
            If mapping.MultiValueSingularity <> AttributeMapping.enumMultiValueSingularity.NoUniquenessRequired Then
                Dim connections As New List(Of DirectoryConnection) From {destConnection}
                If mapping.MultiValueSingularity = AttributeMapping.enumMultiValueSingularity.ReplicateOnlyUniqueValuesInDestinationAndOtherDirectories AndAlso Settings.DestAdditionalServerToCheckForMailAddresses IsNot Nothing Then connections.AddRange(Settings.DestAdditionalServerToCheckForMailAddresses)
                ' A value survives only if it is unique on every connection for every field
                ' checked. These are the fields in UniquenessToBeCheckedInFields, or
                ' DestinationField when that is Nothing. With two connections and two fields that
                ' is four checks, and All stops at the first failure.
                values = values.Where(Function(v) connections.All(Function(c) If(mapping.UniquenessToBeCheckedInFields, {mapping.DestinationField}).All(Function(f) CBool(isObjectValueUnique(destObject, mapping, f, CStr(v), c))))).ToList
            End If
            ' With keep left as Nothing, the existing values are replaced by the new ones.
            Dim keep As Func(Of Object, Boolean) = Nothing
            If mapping.MultiValueBehavior = AttributeMapping.enumMultiValueBehavior.KeepExistingValues Then
                keep = Function(v) True
            ElseIf mapping.DestinationField = "proxyaddresses" AndAlso Settings.boolKeepExistingProxyAddresses Then
                ' LCase makes both "SMTP:" and "smtp:" entries stay, while other address types are
                ' replaced.
                keep = Function(v) LCase(CStr(v)).StartsWith("smtp:")
            End If
            If WriteAttribute(destObject, isNew, mapping.DestinationField, values, keep, mapping.ValueDeltaAnalysis, commit) Then
                changed = True
                ' An intermediate commit writes everything staged on the entry so far, not only
                ' this attribute.
                If commit AndAlso (mapping.IntermediateCommit OrElse Settings.CommitPerAttributeChange) Then destObject.CommitChanges() : committed = True
            End If
        Next
        ' The unique ID and the change marker below can make the object dirty, and so committed,
        ' without counting it as changed.
        dirty = changed
        If Settings.UseUniqueIDForObjectIdentification <> Synchronisation.enumUseUniqueIDForObjectIdentification.DoNotUse AndAlso Settings.uniqueIDField <> "" Then
            dirty = WriteAttribute(destObject, isNew, Settings.uniqueIDField, New List(Of Object) From {Settings.uniqueID}, Nothing, AttributeMapping.enumValueDeltaAnalysis.DetermineDelta, commit) Or dirty
        End If
        ' A full synchronisation never writes the change marker.
        If Settings.SynchronisationType <> Synchronisation.enumSynchronisationType.FullSynch AndAlso Settings.DestSynchInfoField <> "" Then
            dirty = WriteAttribute(destObject, isNew, Settings.DestSynchInfoField, New List(Of Object) From {changeMarker}, Nothing, AttributeMapping.enumValueDeltaAnalysis.DetermineDelta, commit) Or dirty
        End If
        ' A new object is committed in a committing run even with no attribute written, because
        ' Children.Add alone creates nothing.
        If commit AndAlso (dirty OrElse isNew) Then destObject.CommitChanges() : committed = True
        If target <> "" AndAlso LCase(ConvertPathToDN(target)) <> LCase(ConvertPathToDN(destObject.Parent.Path)) Then
            ' target may be a full ADsPath or a bare DN; a bare DN is put on the destination
            ' server.
            Dim container As DirectoryServices.DirectoryEntry = authDirectoryEntry(If(target.Contains("://"), target, "LDAP://" & destConnection.DirectoryServer & "/" & target), destConnection.User, destConnection.Password, destConnection.BindingOptions)
            If Not EntryExists(container) Then
                RunHistoryItem.CounterError += 1
                ' A missing move target counts an error and sets result, yet the object is still
                ' counted as created or changed below.
                result = ObjectEvent(enumEvent.Err_DestinationDirectory_ContainerRequiredDoesNotExist, "The container " & container.Path & " to move " & destObject.Path & " to does not exist.", searchResult, destObject, destConnection)
            Else
                result = ObjectEvent(enumEvent.DestinationDirectory_BeforeMovingObject, If(commit, "Moving ", "Test run, would move ") & destObject.Path & " to " & container.Path, searchResult, destObject, destConnection)
                If result = enumProcessingOptions.ContinueAfterBusinessRuleProcessing Then
                    ' changed is set in a test run too, so a would-be move counts as a change.
                    changed = True
                    If commit Then destObject.MoveTo(container) : committed = True
                End If
            End If
        End If
        ' Creations are counted in test runs as well, which the found count in
        ' SynchronizeDestination relies on.
        If isNew Then RunHistoryItem.CounterCreated += 1
        If changed AndAlso Not isNew Then RunHistoryItem.CounterChanged += 1
        ' objectHandled counts only objects that were actually written.
        If committed Then ProjectFiles.objectHandled += 1
        Return result
    End Function

    ''' <summary>
    ''' Puts values into field unless ValueDeltaAnalysis finds them there already; the values present that keep
    ''' accepts stay. Returns whether the field changes.
    ''' </summary>
    Private Function WriteAttribute(ByVal entry As DirectoryServices.DirectoryEntry, ByVal isNew As Boolean, ByVal field As String, ByVal values As List(Of Object), ByVal keep As Func(Of Object, Boolean), ByVal analysis As AttributeMapping.enumValueDeltaAnalysis, ByVal commit As Boolean) As Boolean
        ' A new object has nothing to read, so every value is new for it.
        Dim current As Object() = If(isNew, New Object() {}, GetAllAttributeValues(entry, field).ToArray)
        ' Kept current values go first and Distinct drops duplicates. With current {"SMTP:a@x",
        ' "X500:/o"}, new {"smtp:b@x"} and the smtp keep, the result is {"SMTP:a@x", "smtp:b@x"}.
        If keep IsNot Nothing Then values = current.Where(keep).Concat(values).Distinct.ToList
        ' Nothing to write and nothing to clear means no change.
        If values.Count = 0 AndAlso current.Length = 0 Then Return False
        ' Under DetermineDelta the values are compared with ArraysAreEqual and under
        ' DetermineValue with BinaryCompare; any other analysis always writes.
        If analysis = AttributeMapping.enumValueDeltaAnalysis.DetermineDelta AndAlso ArraysAreEqual(values.ToArray, current) Then Return False
        If analysis = AttributeMapping.enumValueDeltaAnalysis.DetermineValue AndAlso BinaryCompare(values.ToArray, current) Then Return False
        ' The change is logged in both modes; only a test run gets the prefix.
        LogToFile(If(commit, "", "Test run, would set ") & entry.Path & ": " & field & " = " & String.Join("; ", values) & " (was " & String.Join("; ", current) & ")")
        With entry.Properties(field)
            ' The clearing commit runs only in a committing run with existing values, and it also
            ' writes any other changes already staged on the entry.
            If Settings.ClearTargetAttributesBeforeWrite AndAlso current.Length > 0 AndAlso commit Then
                .Value = Nothing
                entry.CommitChanges()
            End If
            ' An empty list clears the attribute.
            If values.Count = 0 Then
                .Value = Nothing
            Else
                ' Mono takes several values only one by one.
                .Clear()
                For Each v As Object In values
                    .Add(v)
                Next
            End If
        End With
        ' True means the change is staged; the caller decides when to commit it.
        Return True
    End Function

    ''' <summary>
    ''' The source value of a mapping for a SearchResult or a DirectoryEntry: Nothing, one value or an array.
    ''' </summary>
    Public Function GetSourceValueForAttributeMapping(ByVal mapping As AttributeMappingBase, ByVal source As Object, ByVal destConnection As DirectoryConnection, Optional ByVal destObject As DirectoryServices.DirectoryEntry = Nothing) As Object
        Dim value As Object
        ' attributeMapping is Nothing for mappings that are not AttributeMapping, so those never
        ' get DN resolving.
        Dim attributeMapping As AttributeMapping = TryCast(mapping, AttributeMapping)
        Select Case mapping.MappingType
            Case AttributeMappingBase.MappingTypes.Direct
                ' "DNBASE", in any case, yields the source object's DN. Path is read late-bound,
                ' which works for both a SearchResult and a DirectoryEntry.
                If UCase(mapping.SourceValue) = "DNBASE" Then
                    value = ConvertPathToDN(source.Path)
                ElseIf TypeOf source Is DirectoryServices.SearchResult Then
                    value = LDAPValue(source, mapping.SourceValue)
                Else
                    value = LDAPValue2(source, mapping.SourceValue)
                End If
            Case AttributeMappingBase.MappingTypes.FixedValue, AttributeMappingBase.MappingTypes.SimpleText
                value = mapping.SourceValue
            ' Every other mapping type is evaluated as a script; when source is a DirectoryEntry,
            ' the script gets Nothing as its SearchResult.
            Case Else
                value = EvaluateScriptMapping(mapping, TryCast(source, DirectoryServices.SearchResult), destObject)
        End Select
        ' GetAllAttributeValues gives an ArrayList.
        If TypeOf value Is ArrayList Then value = If(value.Count = 0, Nothing, If(value.Count = 1, value(0), value.ToArray))
        ' DN resolving runs after the list is flattened, so it sees Nothing, one value or an
        ' array.
        If attributeMapping IsNot Nothing AndAlso attributeMapping.ValueDNResolvingRequired Then value = ResolveDN(TryCast(source, DirectoryServices.SearchResult), value, attributeMapping, destConnection)
        Return value
    End Function

    ''' <summary>
    ''' Raises GlobalEvent for an object and runs the event's business rules; the stronger option of the two wins.
    ''' </summary>
    Private Function ObjectEvent(ByVal evt As enumEvent, ByVal message As String, ByVal searchResult As DirectoryServices.SearchResult, ByVal destObject As DirectoryServices.DirectoryEntry, ByVal destConnection As DirectoryConnection) As enumProcessingOptions
        Dim options As enumProcessingOptions
        ' A source entry is passed to handlers only when there is a search result.
        Dim srcObject As DirectoryServices.DirectoryEntry = If(searchResult Is Nothing, Nothing, searchResult.GetDirectoryEntry)
        LogToFile(message)
        RaiseEvent GlobalEvent(evt, message, Settings, srcObject, destObject, destConnection, Nothing, Nothing, Nothing, options)
        ' Both the handlers and the business rules always run; the higher enum value wins.
        Return Math.Max(options, ProcessBusinessRules(evt, searchResult, destObject))
    End Function

    Private Function EntryExists(ByVal entry As DirectoryServices.DirectoryEntry) As Boolean
        Try
            ' Reading one attribute forces the bind, and any exception, access errors included, is
            ' taken as "does not exist".
            entry.RefreshCache(New String() {"objectClass"})
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The objects of DestObjectClass in the connection's container (with uniqueIDField=uniqueID under
    ''' WriteAndUseForReverseLookUp) whose identifying value is in gone or, without gone, has no source object
    ''' that is not excluded. total gets the number of objects found.
    ''' </summary>
    Private Function RedundantObjects(ByVal destConnection As DirectoryConnection, ByVal ouia As ObjectUniqueIdentifyingAttributeMapping, ByVal gone As List(Of String), ByRef total As Integer) As List(Of DirectoryServices.DirectoryEntry)
        Dim redundant As New List(Of DirectoryServices.DirectoryEntry)
        Dim filter As String = "(objectClass=" & Settings.DestObjectClass & ")"
        ' Under WriteAndUseForReverseLookUp, only objects carrying this synchronisation's uniqueID
        ' are considered, so objects without that marker are never flagged.
        If Settings.UseUniqueIDForObjectIdentification = Synchronisation.enumUseUniqueIDForObjectIdentification.WriteAndUseForReverseLookUp Then filter = "(&" & filter & "(" & Settings.uniqueIDField & "=" & EscapeLdapFilterValue(Settings.uniqueID) & "))"
        RaiseEvent StatusChanges(enumStatus.QueryingDestinationForObjectsToBeDeprovisioned, destConnection.DirectoryServer)
        Using searcher As New DirectoryServices.DirectorySearcher(authDirectoryEntry("LDAP://" & destConnection.DirectoryServer & "/" & destConnection.ConnectionRootObject, destConnection.User, destConnection.Password, destConnection.BindingOptions), filter, {ouia.DestinationField}, DirectoryServices.SearchScope.Subtree)
            If destConnection.DirectoryType = DirectoryConnection.enumDirectoryType.ActiveDirectory Then searcher.PageSize = 100
            Dim results As DirectoryServices.SearchResultCollection = searcher.FindAll
            ' total counts every object matched, before any of them is tested.
            total = results.Count
            For Each result As DirectoryServices.SearchResult In results
                ' Only the first value is used, and objects with no identifying value are never
                ' flagged.
                Dim value As String = If(result.Properties(ouia.DestinationField).Count > 0, CStr(result.Properties(ouia.DestinationField)(0)), "")
                ' With a tombstone list, only membership is tested. Without one, each object costs
                ' one source search per include container: 1000 objects and 3 containers can mean
                ' 3000 searches.
                If value <> "" AndAlso If(gone Is Nothing, SourceObjectGone(ouia, value), gone.Contains(value)) Then redundant.Add(authDirectoryEntry(result.Path, destConnection.User, destConnection.Password, destConnection.BindingOptions))
            Next
        End Using
        Return redundant
    End Function

    ''' <summary>
    ''' True when no source container holds an object of SourceObjectClass meeting SourceLDAPCondition with this
    ''' identifying value that is not excluded.
    ''' </summary>
    Private Function SourceObjectGone(ByVal ouia As ObjectUniqueIdentifyingAttributeMapping, ByVal value As String) As Boolean
        Dim source As SourceDirectoryConnection = Settings.SourceConnection
        For Each container As String In source.IncludeContainerDnList
            ' SourceLDAPCondition is placed raw inside the AND filter, so it must be a
            ' parenthesised filter or empty. A blank container searches from the server's root.
            Using searcher As New DirectoryServices.DirectorySearcher(authDirectoryEntry("LDAP://" & source.DirectoryServer & If(Trim(container) = "", "", "/" & container), source.User, source.Password, source.BindingOptions), "(&(objectClass=" & Settings.SourceObjectClass & ")" & Settings.SourceLDAPCondition & "(" & ouia.SourceValue & "=" & EscapeLdapFilterValue(value) & "))", {ouia.SourceValue}, Settings.SourceSearchScope)
                For Each result As DirectoryServices.SearchResult In searcher.FindAll
                    ' One match that is not excluded anywhere means the object still exists.
                    ' Excluded matches are ignored, so an object found only in excluded places
                    ' counts as gone.
                    If Not objectExcluded(result.Path) Then Return False
                Next
            End Using
        Next
        ' An empty IncludeContainerDnList makes every object count as gone.
        Return True
    End Function

    ''' <summary>
    ''' The identifying values of the deleted source objects (Active Directory's tombstones).
    ''' </summary>
    Private Function DeletedSourceValues(ByVal ouia As ObjectUniqueIdentifyingAttributeMapping) As List(Of String)
        Dim source As DirectoryConnection = Settings.SourceConnection
        Dim gone As New List(Of String)
        RaiseEvent StatusChanges(enumStatus.QueryingSourceForDeprovisionedObjects, source.DirectoryServer)
        ' The search starts at the source partition, or at the server's root when no partition is
        ' set.
        Using searcher As New DirectoryServices.DirectorySearcher(authDirectoryEntry("LDAP://" & source.DirectoryServer & If(source.Partition = "", "", "/" & source.Partition), source.User, source.Password, source.BindingOptions), "(&(isDeleted=TRUE)(objectClass=" & Settings.SourceObjectClass & "))")
            ' Late bound: Mono's DirectorySearcher has no Tombstone, so there the search stops with an error.
            CallByName(searcher, "Tombstone", CallType.Set, True)
            For Each result As DirectoryServices.SearchResult In searcher.FindAll
                Dim value As Object = GetSourceValueForAttributeMapping(ouia, result, Nothing)
                ' Deleted objects without an identifying value are left out of the list.
                If value IsNot Nothing Then gone.Add(CStr(value))
            Next
        End Using
        Return gone
    End Function

End Class
