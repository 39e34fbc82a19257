' Works out a source object's change marker and pushes that object to the target directory.
' SynchronizeSourceToTarget first calls GetSourceObjectDeltaChangeIndicator. It then creates the
' target when none exists, or updates it when ObjectNeedsUpdating agrees; in both cases
' AttributeSingularityFulfilled must pass first. Unless the run is FullSynch, the marker then
' raises RunHistoryItem.HighestCommitedUSN if it is higher. isObjectValueUnique searches the
' target directory to tell whether any object other than the given one holds a value. Option
' Compare Text makes every string = and Select Case in the file ignore case.
Option Compare Text

Imports System.DirectoryServices
Imports SOLVERIXCommon
Imports Norrivo.Common

Partial Public Class Agent
#Region "Properties"
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Always returns text. It is "0" unless the run is a delta run or a full run that stores delta
    ''' information.
    ''' </summary>
    Public Function GetSourceObjectDeltaChangeIndicator(ByVal searchResult As SearchResult) As String
        Dim ObjectDeltaChangeIndicator As Object
        Dim SrcObject As DirectoryEntry
        Dim SrcLastChanged As Date
        Dim SourceObjectIdentifier As String

        ObjectDeltaChangeIndicator = 0

        If (Settings.SynchronisationType = Synchronisation.enumSynchronisationType.DeltaSynch) Or
           (Settings.SynchronisationType = Synchronisation.enumSynchronisationType.FullSyncButStoreDeltaInformation) Then

            Try
                ' The name is lowercased, but under Option Compare Text the Case "whenChanged"
                ' below still matches it.
                SourceObjectIdentifier = LCase(Settings.ObjectDeltaSynchronizationFieldName)
                Select Case SourceObjectIdentifier
                    ' For whenChanged the marker is the current local time, not a value read from
                    ' the object.
                    Case "whenChanged"
                        SrcLastChanged = Now
                        ObjectDeltaChangeIndicator = SrcLastChanged.ToString
                        Return CStr(ObjectDeltaChangeIndicator)
                    Case ""
                        LogToFile("GetSourceObjectDeltaChangeIndicator: No attribute to compare objects to is selected. Comparing to entire object is chosen as default method. Path: " & searchResult.Path)
                        ObjectDeltaChangeIndicator = 0
                        Return CStr(ObjectDeltaChangeIndicator)
                    Case Else
                        Try
                            ' The first value loaded by the search is preferred. The entry is
                            ' bound and read only when the search did not return the attribute.
                            If searchResult.Properties.Contains(LCase(Settings.ObjectDeltaSynchronizationFieldName)) Then
                                ObjectDeltaChangeIndicator = searchResult.Properties(LCase(Settings.ObjectDeltaSynchronizationFieldName))(0)
                            Else
                                If DebugMode Then
                                    LogToFile("GetSourceObjectDeltaChangeIndicator: No " & Settings.ObjectDeltaSynchronizationFieldName & " provided in delta synchronization information. Path: " & searchResult.Path)
                                End If
                                SrcObject = searchResult.GetDirectoryEntry
                                If Not SrcObject.Properties.Contains(LCase(Settings.ObjectDeltaSynchronizationFieldName)) Then
                                    If DebugMode Then
                                        LogToFile("GetSourceObjectDeltaChangeIndicator: " & Settings.ObjectDeltaSynchronizationFieldName & " not found in directory entry cache, refreshing. Path: " & searchResult.Path)
                                    End If
                                    ' Passing one name loads just that attribute into the entry's
                                    ' property cache before Value is read.
                                    SrcObject.RefreshCache(New String() {LCase(Settings.ObjectDeltaSynchronizationFieldName)})
                                End If
                                ObjectDeltaChangeIndicator = SrcObject.Properties(LCase(Settings.ObjectDeltaSynchronizationFieldName)).Value
                            End If

                        Catch ex As Exception
                            ' A failed read becomes Nothing, so it falls into the empty case below
                            ' and is reported as 0 instead of aborting.
                            ObjectDeltaChangeIndicator = Nothing
                        End Try

                End Select

                If ObjectDeltaChangeIndicator Is Nothing Then
                    ObjectDeltaChangeIndicator = ""
                End If

                ' A COM value is an LDAP large integer. For example, HighPart 1 and LowPart -1
                ' give 1 * 4294967296 + 4294967295 = 8589934591; the mask stops a negative LowPart
                ' from lowering the total.
                If ObjectDeltaChangeIndicator.ToString = "" Then
                    LogToFile("GetSourceObjectDeltaChangeIndicator: Could not retrieve delta change indicator from " & searchResult.Path & " (" & Settings.ObjectDeltaSynchronizationFieldName & ")")
                    ObjectDeltaChangeIndicator = 0
                ElseIf Runtime.InteropServices.Marshal.IsComObject(ObjectDeltaChangeIndicator) Then
                    ' A large integer read from the entry (such as usnChanged) becomes the number the
                    ' search result gives for it; its LowPart is signed.
                    ObjectDeltaChangeIndicator = CLng(ObjectDeltaChangeIndicator.HighPart) * 4294967296L + (ObjectDeltaChangeIndicator.LowPart And &HFFFFFFFFL)
                End If

            Catch ex As Exception
                ' Failures outside the inner read, including in the large-integer conversion, also
                ' end as marker 0.
                LogToFile("GetSourceObjectDeltaChangeIndicator - error while getting delta change indicator " & Settings.ObjectDeltaSynchronizationFieldName & ": " & ex.Source & " - " & ex.Message)
                ObjectDeltaChangeIndicator = 0
            End Try

        End If

        ' CStr turns a date, attribute value or combined number into the returned text.
        Return CStr(ObjectDeltaChangeIndicator)
    End Function
#End Region




#Region "Attribute Syncronization"

    ''' <summary>
    ''' The result is left at the enum's default value when a stop is requested, a uniqueness
    ''' conflict occurs, or the existing target needs no update.
    ''' </summary>
    Public Function SynchronizeSourceToTarget(ByVal searchResult As SearchResult, ByVal destObject As DirectoryEntry, ByVal destContainer As DirectoryEntry, ByVal destConnection As DirectoryConnection) As enumProcessingOptions
        Dim SynchronizationResult As enumProcessingOptions
        Dim changeMarker As String = ""

        ' The source's change marker feeds both the update decision and HighestCommitedUSN.
        changeMarker = GetSourceObjectDeltaChangeIndicator(searchResult)

        ' With no target yet, the object is created through SynchronizeObjectAttributes, but only
        ' when AttributeSingularityFulfilled holds.
        If destObject Is Nothing Then
            If AttributeSingularityFulfilled(searchResult, destObject, destConnection) Then
                SynchronizationResult = SynchronizeObjectAttributes(True, searchResult, destObject, destContainer, changeMarker, destConnection)
            ElseIf StopRequested Then
                ' Exit Function returns the default result and skips the HighestCommitedUSN update
                ' below.
                Exit Function
            Else
                LogToFile("SynchronizeSourceToTarget: Unique constraint violated, target object is not created.")
                ' The conflict is only counted; the marker is still recorded below.
                Me.RunHistoryItem.CounterUniquenessConflicts = Me.RunHistoryItem.CounterUniquenessConflicts + 1
            End If
        ElseIf CBool(ObjectNeedsUpdating(changeMarker, destObject)) Then
            Try
                If DebugMode Then
                    LogToFile("SynchronizeSourceToTarget: Refreshing cache of " & destObject.Path & " for attributes " & Join(_destinationAttributes, ", "))
                End If
                ' Reloads only the attributes in _destinationAttributes. If that fails, the whole object is
                ' reloaded instead.
                destObject.RefreshCache(_destinationAttributes)
                If DebugMode Then
                    LogToFile("SynchronizeSourceToTarget: Cache refreshed.")
                End If
            Catch ex As Exception
                If DebugMode Then
                    LogToFile("SynchronizeSourceToTarget: Error while refreshing cache, reloading entire object. " & ex.Source & ": " & ex.Message)
                End If
                ' A failure of this full reload is not caught and leaves the method.
                destObject.RefreshCache()
            End Try

            ' Makes the target available to scripts as destObject and destObj (the entry itself: Mono's
            ' NativeObject throws NotImplementedException), in the script control emptied for this
            ' object. False keeps its members out of the script's global namespace.
            PrepareScript(searchResult, destObject)

            ' The uniqueness check runs on the entry just refreshed and prepared for scripts.
            If AttributeSingularityFulfilled(searchResult, destObject, destConnection) Then
                SynchronizationResult = SynchronizeObjectAttributes(True, searchResult, destObject, destContainer, changeMarker, destConnection)
            ElseIf StopRequested Then
                Exit Function
            Else
                LogToFile("SynchronizeSourceToTarget: Unique constraint violated, target object is not updated.")
                Me.RunHistoryItem.CounterUniquenessConflicts = Me.RunHistoryItem.CounterUniquenessConflicts + 1
            End If
        End If

        ' A stop requested during synchronisation also keeps the marker from being stored.
        If StopRequested Then
            Exit Function
        End If

        Try
            ' Any error in this comparison is swallowed, leaving the stored value unchanged.
            If Settings.SynchronisationType <> Synchronisation.enumSynchronisationType.FullSynch Then
                ' Val compares numerically. For example, "1000" beats "999", which a string
                ' comparison would reverse. Date markers (whenChanged) compare as dates.
                If If(IsDate(changeMarker) AndAlso IsDate(Me.RunHistoryItem.HighestCommitedUSN), CDate(changeMarker) > CDate(Me.RunHistoryItem.HighestCommitedUSN), Val(changeMarker) > Val(Me.RunHistoryItem.HighestCommitedUSN)) Then
                    If DebugMode Then
                        LogToFile("SynchronizeSourceToTarget: Delta change indicator " & changeMarker & " is higher than highest committed USN " & Me.RunHistoryItem.HighestCommitedUSN & ", storing new value.")
                    End If
                    ' A marker of "0" from a failed read never beats a stored positive number, so
                    ' failures do not lower it.
                    Me.RunHistoryItem.HighestCommitedUSN = changeMarker
                End If
            End If
        Catch ex As Exception
        End Try

        Return SynchronizationResult
    End Function

    ''' <summary>
    ''' Returns a boxed Boolean: True when no target object, or only destObject itself, holds Value
    ''' in FieldName. Attribute is used only for logging.
    ''' </summary>
    Public Function isObjectValueUnique(ByVal destObject As System.DirectoryServices.DirectoryEntry, ByVal Attribute As AttributeMapping, ByVal FieldName As String, ByVal Value As String, ByVal TargetDirConnection As DirectoryConnection) As Object
        Dim strSearchfilter As String
        Dim strSearchLocation As String
        Dim SearchedDirectoryEntry As DirectoryEntry
        Dim searcher As DirectorySearcher

        Dim results As SearchResultCollection

        ' With no partition, the search starts at the server's root.
        If TargetDirConnection.Partition = "" Then
            strSearchLocation = "LDAP://" & TargetDirConnection.DirectoryServer
        Else
            strSearchLocation = "LDAP://" & TargetDirConnection.DirectoryServer & "/" & TargetDirConnection.Partition
        End If

        If Settings.Verbose Then
            LogToFile("isObjectValueUnique - Prüfe Attribut " & Attribute.DestinationField & " in " & strSearchLocation & ": " & FieldName & " = " & Value)
        End If

        ' Value is escaped before going into the filter, but FieldName is inserted as given.
        strSearchfilter = "(" & FieldName & "=" & EscapeLdapFilterValue(Value) & ")"
        ' Only distinguishedName is requested. The search covers the whole subtree and binds with
        ' the connection's user, password and binding options.
        searcher = New DirectorySearcher(authDirectoryEntry(strSearchLocation, TargetDirConnection.User, TargetDirConnection.Password, TargetDirConnection.BindingOptions), strSearchfilter, "distinguishedName".Split(New Char() {","c}), DirectoryServices.SearchScope.Subtree)

        If TargetDirConnection.DirectoryType = DirectoryConnection.enumDirectoryType.ActiveDirectory Then
            ' Paging makes Active Directory return hits in pages of 100, so the count is not
            ' capped by the server's size limit.
            searcher.PageSize = 100
        End If

        If DebugMode Then
            LogToFile("isObjectValueUnique - Suche in " & TargetDirConnection.ConnectionString & " (Benutzer " & TargetDirConnection.User & "): " & FieldName & " = " & EscapeLdapFilterValue(Value) & ".")
        End If

        If TargetDirConnection.AsynchronousQuery Then CallByName(searcher, "Asynchronous", CallType.Set, True) ' late-bound: Mono's DirectorySearcher has no Asynchronous
        ' FindAll sits outside the Try, so a search error goes to the caller with nothing to
        ' dispose.
        results = searcher.FindAll
        Try
            If DebugMode Then
                LogToFile("isObjectValueUnique - Anzahl gefundener Objekte: " & CStr(results.Count))
            End If

            ' More than one holder counts as an error in the run history, even when one of them is
            ' destObject.
            If results.Count > 1 Then
                LogToFile("isObjectValueUnique - Mehrere Objekte in " & strSearchLocation & " haben den Wert """ & EscapeLdapFilterValue(Value) & """ im Feld """ & FieldName & """.")
                Me.RunHistoryItem.CounterError += 1
                Return False
            ElseIf results.Count = 1 Then
                ' The single hit is bound so its path can be compared with destObject.
                SearchedDirectoryEntry = results(0).GetDirectoryEntry
                ' With no target object yet, any existing holder means the value is taken.
                If destObject Is Nothing Then
                    LogToFile("isObjectValueUnique - Objekt " & SearchedDirectoryEntry.Path & " in " & TargetDirConnection.ConnectionString & " hat bereits den Wert """ & EscapeLdapFilterValue(Value) & """ im Feld """ & FieldName & """.")
                    Return False
                ElseIf LCase(destObject.Path) = LCase(SearchedDirectoryEntry.Path) Then
                    If Settings.Verbose Then
                        LogToFile("isObjectValueUnique - In " & strSearchLocation & " ist der Wert """ & Value & """ im Feld """ & FieldName & """ nur am Zielobjekt vorhanden.")
                    End If
                    Return True
                Else
                    LogToFile("isObjectValueUnique - Attribute verstößt gegen Unique Constraint. Objekt " & SearchedDirectoryEntry.Path & " in " & strSearchLocation & ": Der Wert """ & EscapeLdapFilterValue(Value) & """ ist bereits im Feld """ & FieldName & """ vorhanden.")
                    Return False
                End If
            Else
                ' No holder at all means the value is free.
                If Settings.Verbose Then
                    LogToFile("isObjectValueUnique - In " & TargetDirConnection.ConnectionString & " ist der Wert """ & Value & """ im Feld """ & FieldName & """ eindeutig.")
                End If
                Return True
            End If
        Finally
            ' The result collection is disposed on every return path.
            results.Dispose()
        End Try

    End Function
#End Region

End Class
