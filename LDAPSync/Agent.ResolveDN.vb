' Maps reference values read from a source directory object onto the matching references in a
' destination directory, for one attribute mapping. Each reference is first looked up in the
' shared _dnCache, keyed by the reference text plus the destination connection string. On a cache
' miss the reference becomes a source object DN, that object's identifying value is read through
' the per-class unique-identifying mapping, and the destination is searched on the mapped field.
' Outcomes are written back to the cache, and the found values are folded into Nothing, one string
' or an array. Option Compare Text makes the = string comparisons below case-insensitive.
Option Compare Text

Imports Norrivo.Common
Imports System.DirectoryServices
Imports SOLVERIXCommon
Imports App.Directory
Imports App.Text

Partial Public Class Agent

    ''' <summary>
    ''' Takes a single reference or an array of them, returning Nothing when nothing resolves.
    ''' Unresolved references are dropped rather than failing the call. Found values keep the order
    ''' of the input references. searchResult is only read when an exception is logged.
    ''' </summary>
    Public Function ResolveDN(ByVal searchResult As System.DirectoryServices.SearchResult, ByVal sourceReferences As Object, ByVal mappingField As AttributeMapping, ByVal destConnection As DirectoryConnection) As Object
        Dim colSourceReferences As System.Collections.Specialized.StringCollection
        Dim searcher As DirectorySearcher
        Dim searchResultCollection As SearchResultCollection
        Dim arlFoundDN As System.Collections.Specialized.StringCollection
        Dim oMultivalueResult As Object
        Dim sSourceDN, sCacheKey, sCachedDN As String
        Dim srchRoot As System.DirectoryServices.DirectoryEntry
        Dim sSourceDNBase As String
        Dim searcherDNBase As DirectorySearcher
        Dim searchresultcollectionDNBase As SearchResultCollection
        Dim ouiaDNBase As ObjectUniqueIdentifyingAttributeMapping
        Dim sSchemaClassName, sSourceObjectIDValue, sDestPath, sResolvedDN As String
        Dim sResolveFrom, sResolveFromLower As String

        colSourceReferences = New System.Collections.Specialized.StringCollection()
        arlFoundDN = New System.Collections.Specialized.StringCollection()
        ' This starting value is always overwritten before the function returns.
        oMultivalueResult = ""

        If Settings.Verbose Then
            LogToFile(NativeBridge.DecodeString(11064))
        End If

        If IsNothing(sourceReferences) Then
            Return Nothing
        End If

        'collect all source references as strings
        If IsArray(sourceReferences) Then
            ' Array elements are late-bound and converted with ToString, so mixed element types
            ' all become plain strings for the cache key and the filters.
            For Each oSourceReference As Object In sourceReferences
                colSourceReferences.Add(oSourceReference.ToString())
            Next
        Else
            colSourceReferences.Add(sourceReferences.ToString())
        End If

        If Settings.Verbose Then
            LogToFile(NativeBridge.DecodeString(11120) & colSourceReferences.Count & NativeBridge.DecodeString(11136))
        End If

        For Each sSourceDN In colSourceReferences

            If Settings.Verbose Then
                LogToFile(NativeBridge.DecodeString(11178) & sSourceDN)
            End If

            'already resolved before?
            sCacheKey = sSourceDN & destConnection.ConnectionString
            ' A cached Nothing records an earlier failed lookup (zero matches, or a match without
            ' the target attribute). It is skipped without searching again. Ambiguous matches and
            ' exceptions are never cached, so those references are searched again on every call.
            If _dnCache.ContainsKey(sCacheKey) Then
                sCachedDN = _dnCache(sCacheKey)
                If sCachedDN IsNot Nothing Then
                    If Settings.Verbose Then
                        LogToFile(NativeBridge.DecodeString(11366) & sSourceDN & NativeBridge.DecodeString(11444) & sCachedDN)
                    End If
                    arlFoundDN.Add(sCachedDN)
                ElseIf Settings.Verbose Then
                    LogToFile(NativeBridge.DecodeString(11210) & sSourceDN & NativeBridge.DecodeString(11296))
                End If
                Continue For
            End If

            'find the source object
            sSourceDNBase = Nothing
            ' When ValueDNResolveFrom equals the decoded keyword, the source DN is built by a text
            ' replacement on the reference itself, with no directory query. Any other value is
            ' treated as a source attribute name to search on.
            sResolveFrom = mappingField.ValueDNResolveFrom.ToLower()
            If sResolveFrom = NativeBridge.DecodeString(11488) Then
                sSourceDNBase = Replace(sSourceDN, NativeBridge.DecodeString(11496), NativeBridge.DecodeString(11502))
            Else
                ' With no partition configured, the search root is built from the server alone.
                ' Otherwise the partition is appended to the server path.
                If String.IsNullOrEmpty(Settings.SourceConnection.Partition) Then
                    srchRoot = authDirectoryEntry(NativeBridge.DecodeString(11510) & Settings.SourceConnection.DirectoryServer,
                                                  Settings.SourceConnection.User,
                                                  Settings.SourceConnection.Password,
                                                  Settings.SourceConnection.BindingOptions)
                Else
                    srchRoot = authDirectoryEntry(NativeBridge.DecodeString(11528) & Settings.SourceConnection.DirectoryServer & NativeBridge.DecodeString(11546) & Settings.SourceConnection.Partition,
                                                  Settings.SourceConnection.User,
                                                  Settings.SourceConnection.Password,
                                                  Settings.SourceConnection.BindingOptions)
                End If

                ' Subtree search for source objects whose ValueDNResolveFrom attribute equals the
                ' escaped reference. Only that attribute is loaded, because only the object's path
                ' is used afterwards.
                searcherDNBase = New DirectorySearcher(srchRoot,
                                                       NativeBridge.DecodeString(11552) & mappingField.ValueDNResolveFrom.ToLower() & NativeBridge.DecodeString(11558) & EscapeLdapFilterValue(sSourceDN) & NativeBridge.DecodeString(11564),
                                                       New String() {mappingField.ValueDNResolveFrom.ToLower()},
                                                       SearchScope.Subtree
                                                       )
                searchresultcollectionDNBase = searcherDNBase.FindAll()

                ' Only an exact single match yields a source DN. Zero or several matches are
                ' logged and leave sSourceDNBase as Nothing, so the reference is skipped below.
                Select Case searchresultcollectionDNBase.Count
                    Case 0
                        LogToFile(NativeBridge.DecodeString(11570) & sSourceDN & NativeBridge.DecodeString(11716) & mappingField.ValueDNResolveFrom & NativeBridge.DecodeString(11748))
                    Case 1
                        sSourceDNBase = ConvertPathToDN(searchresultcollectionDNBase(0).Path)
                    Case Else
                        LogToFile(NativeBridge.DecodeString(11800) & sSourceDN & NativeBridge.DecodeString(11968) & mappingField.ValueDNResolveFrom & NativeBridge.DecodeString(12000))
                End Select

                searcherDNBase.Dispose()
                searcherDNBase = Nothing
                searchresultcollectionDNBase.Dispose()
                searchresultcollectionDNBase = Nothing
            End If

            If sSourceDNBase Is Nothing Then
                Continue For
            End If

            ' Both branches bind to the source object by its DN on the configured server, so
            ' srchRoot is always set past this point. The second branch only adds a log entry, for
            ' DNs that lie outside the configured root object.
            If sSourceDNBase.ToLower().Contains(Settings.SourceConnection.ConnectionRootObject.ToLower()) Then
                If Settings.Verbose Then
                    LogToFile(NativeBridge.DecodeString(12052) & sSourceDNBase & NativeBridge.DecodeString(12172))
                End If
                srchRoot = authDirectoryEntry(NativeBridge.DecodeString(12178) & Settings.SourceConnection.DirectoryServer & NativeBridge.DecodeString(12196) & sSourceDNBase,
                                              Settings.SourceConnection.User,
                                              Settings.SourceConnection.Password,
                                              Settings.SourceConnection.BindingOptions)
            ElseIf Not sSourceDNBase.ToLower().Contains(Settings.SourceConnection.ConnectionRootObject.ToLower()) Then
                LogToFile(NativeBridge.DecodeString(12202) & sSourceDNBase & NativeBridge.DecodeString(12260) & Settings.SourceConnection.DirectoryServer & NativeBridge.DecodeString(12322) & sSourceDNBase & NativeBridge.DecodeString(12328))
                srchRoot = authDirectoryEntry(NativeBridge.DecodeString(12438) & Settings.SourceConnection.DirectoryServer & NativeBridge.DecodeString(12452) & sSourceDNBase,
                                              Settings.SourceConnection.User,
                                              Settings.SourceConnection.Password,
                                              Settings.SourceConnection.BindingOptions)
            End If

            Try

                'get the unique identifying mapping for the class of the source object
                sSchemaClassName = srchRoot.SchemaClassName.ToLower()
                ' Source classes without a unique-identifying mapping cannot be matched in the
                ' destination. Continue For skips them without a cache entry.
                If Not Settings.ObjectUniqueIdentifyingAttributeMapping.ContainsMappingForSourceObjectClass(sSchemaClassName) Then
                    If Settings.Verbose Then
                        LogToFile(NativeBridge.DecodeString(12458) & sSchemaClassName & NativeBridge.DecodeString(12572))
                    End If
                    Continue For
                End If

                ouiaDNBase = Settings.ObjectUniqueIdentifyingAttributeMapping.GetMappingForSourceObjectClass(sSchemaClassName)
                ' The identifier value drives the destination search, so the source object's class
                ' decides which destination field is compared.
                sSourceObjectIDValue = CStr(GetSourceValueForAttributeMapping(ouiaDNBase, srchRoot, destConnection))

                'search the object within the destination
                If mappingField.ValueDNResolvingUsingGlobalCatalog Then
                    If Settings.Verbose Then
                        LogToFile(NativeBridge.DecodeString(12670))
                    End If
                    If destConnection.Partition = "" Then
                        sDestPath = NativeBridge.DecodeString(12870) & destConnection.DirectoryServer
                    Else
                        sDestPath = NativeBridge.DecodeString(12850) & destConnection.DirectoryServer & NativeBridge.DecodeString(12864) & destConnection.Partition
                    End If
                Else
                    If Settings.Verbose Then
                        LogToFile(NativeBridge.DecodeString(12884))
                    End If
                    If destConnection.Partition = "" Then
                        sDestPath = NativeBridge.DecodeString(13018) & destConnection.DirectoryServer
                    Else
                        sDestPath = NativeBridge.DecodeString(12994) & destConnection.DirectoryServer & NativeBridge.DecodeString(13012) & destConnection.Partition
                    End If
                End If

                ' Matches destination objects whose mapped DestinationField equals the escaped
                ' source identifier. Only the ValueDNResolveTo attribute is requested.
                searcher = New DirectorySearcher(authDirectoryEntry(sDestPath, destConnection.User, destConnection.Password, destConnection.BindingOptions),
                                                 NativeBridge.DecodeString(13036) & ouiaDNBase.DestinationField & NativeBridge.DecodeString(13042) & EscapeLdapFilterValue(sSourceObjectIDValue) & NativeBridge.DecodeString(13048),
                                                 New String() {mappingField.ValueDNResolveTo},
                                                 SearchScope.Subtree
                                                 )

                If destConnection.DirectoryType = DirectoryConnection.enumDirectoryType.ActiveDirectory Then
                    ' A non-zero page size makes the search paged on Active Directory connections.
                    ' Other directory types keep an unpaged search.
                    searcher.PageSize = 100
                End If

                If DebugMode Then
                    LogToFile(NativeBridge.DecodeString(13054) & sDestPath & NativeBridge.DecodeString(13138) & ouiaDNBase.DestinationField & NativeBridge.DecodeString(13164) & sSourceObjectIDValue & NativeBridge.DecodeString(13170))
                End If

                If destConnection.AsynchronousQuery Then CallByName(searcher, "Asynchronous", CallType.Set, True) ' late-bound: Mono's DirectorySearcher has no Asynchronous
                searchResultCollection = searcher.FindAll()

                ' A single match is resolved in one of two ways. If ValueDNResolveFrom is the
                ' keyword checked below, the result is the destination object's own DN. Otherwise
                ' it is the first value of its ValueDNResolveTo attribute.
                If searchResultCollection.Count = 1 Then
                    sResolveFromLower = mappingField.ValueDNResolveFrom.ToLower()
                    If sResolveFromLower = NativeBridge.DecodeString(13234) Then
                        sResolvedDN = ConvertPathToDN(searchResultCollection(0).Path)
                        If Settings.Verbose Then
                            LogToFile(NativeBridge.DecodeString(13242) & sResolvedDN)
                        End If
                        arlFoundDN.Add(sResolvedDN)
                    ElseIf searchResultCollection(0).Properties(mappingField.ValueDNResolveTo).Count > 0 Then
                        sResolvedDN = CStr(searchResultCollection(0).Properties(mappingField.ValueDNResolveTo)(0))
                        If Settings.Verbose Then
                            LogToFile(NativeBridge.DecodeString(13316) & sResolvedDN)
                        End If
                        arlFoundDN.Add(sResolvedDN)
                    Else
                        ' A match lacking the target attribute still caches Nothing below, so
                        ' later calls skip this reference.
                        LogToFile(NativeBridge.DecodeString(13390))
                        sResolvedDN = Nothing
                    End If

                    ' The key check keeps Add from being called for a key that is already present
                    ' in _dnCache.
                    If Not _dnCache.ContainsKey(sCacheKey) Then
                        _dnCache.Add(sCacheKey, sResolvedDN)
                    End If

                ElseIf searchResultCollection.Count = 0 Then
                    LogToFile(NativeBridge.DecodeString(13628) & sSourceDN & NativeBridge.DecodeString(13672))
                    If Not _dnCache.ContainsKey(sCacheKey) Then
                        _dnCache.Add(sCacheKey, Nothing)
                    End If

                Else
                    ' Several destination objects share the identifier, so none is chosen. The
                    ' run's error counter is raised, and nothing is cached.
                    LogToFile(NativeBridge.DecodeString(14274) & sSourceDN & NativeBridge.DecodeString(14378))
                    Me.RunHistoryItem.CounterError += 1
                End If

                searchResultCollection.Dispose()

            Catch ex As Exception
                ' Any failure (binding, schema lookup, search) is logged and abandons only this
                ' reference. The loop continues with the next one.
                LogToFile(NativeBridge.DecodeString(14544) & sSourceDN & NativeBridge.DecodeString(14658) & searchResult.Path & NativeBridge.DecodeString(14688) & ex.Source & NativeBridge.DecodeString(14752) & ex.Message)
            End Try

        Next

        ' Example: references {"A", "B"} where A hits a cached value X and B finds nothing give
        ' the plain string X, not an array. Two or more hits go through _utilities.iCollToArray,
        ' and none gives Nothing.
        If arlFoundDN.Count > 1 Then
            oMultivalueResult = _utilities.iCollToArray(arlFoundDN)
        ElseIf arlFoundDN.Count = 1 Then
            'no multiple value
            oMultivalueResult = arlFoundDN(0)
        Else
            oMultivalueResult = Nothing
        End If

        Return oMultivalueResult

    End Function

    ''' <summary>
    ''' Lets reference and identifier values be placed inside a search filter as literal text. Each
    ''' backslash, asterisk, parenthesis or NUL becomes a backslash followed by its two hex digits,
    ''' and every other character is copied unchanged. Example: "a*(b)" becomes "a\2a\28b\29".
    ''' Nothing is returned as Nothing.
    ''' </summary>
    Private Shared Function EscapeLdapFilterValue(ByVal value As String) As String
        If value Is Nothing Then
            Return Nothing
        End If
        ' The initial capacity is the input length, which fits values with nothing to escape. Each
        ' escaped character adds two more characters.
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            Select Case c
                Case "\"c
                    sb.Append("\5c")
                Case "*"c
                    sb.Append("\2a")
                Case "("c
                    sb.Append("\28")
                Case ")"c
                    sb.Append("\29")
                Case ControlChars.NullChar
                    sb.Append("\00")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

End Class
