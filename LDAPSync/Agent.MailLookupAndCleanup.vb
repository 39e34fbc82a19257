' Sends the run report by mail, finds the destination-directory object that matches a source
' search result, and removes log files and run-history entries past the retention period.
' objectExists chooses one of three lookup paths from the destination class's unique identifying
' attribute, and it and other callers get their DirectoryEntry objects from authDirectoryEntry.
' SendMail, objectExists and DeleteOldLogFiles all read the shared Settings and RunHistoryItem,
' and the error counter raised in objectExists is one of the counters SendMail checks to decide
' whether a report goes out. Option Compare Text makes every "=" string comparison here
' case-insensitive.
Option Compare Text

Imports System.DirectoryServices
Imports System.Collections.ObjectModel
Imports SOLVERIXCommon
Imports Norrivo.Common
Imports Norrivo.Common.ExchangeCommon

Partial Public Class Agent
#Region "Events"
#Region "Mail"
    ''' <summary>
    ''' Every failure, including one from Mail.SendMail, is caught and logged, so a mail problem
    ''' never aborts the caller. The subject is the product name, " - ", the synchronisation name
    ''' and RunHistoryItem.Alert.
    ''' </summary>
    Public Sub SendMail(ByVal tmpText As String, ByVal tmpHTML As String)
        Dim Attachment As String = Nothing
        Dim objMail As Mail
        Try
            ' A setting that is Nothing also compares equal to "" in VB, so missing and empty
            ' values both stop the send here.
            If Settings.MailSender = "" Or Settings.MailServer = "" Or Settings.MailRecipient = "" Then
                ' No Mail server Info
                LogToFile("No mail server information available, no mail sent.")
                Exit Sub
            End If
            objMail = New Mail
            Attachment = _currentLogFile
            ' Any compression option other than DoNotCompress has produced the log file with ".gz"
            ' appended (CompressionUtilities.CompressFile).
            If Settings.CompressLogFile <> Synchronisation.enumCompressionOptions.DoNotCompress Then
                Attachment = _currentLogFile & ".gz"
            End If
            ' With SendReportsOnChanges, a run with no creations, changes, deletions, errors or
            ' critical events sends no mail; DoNotSendReports sends none.
            If Settings.OnlySendReportOnChanges = Synchronisation.enumMailOptions.AlwaysSendReports Or (Settings.OnlySendReportOnChanges = Synchronisation.enumMailOptions.SendReportsOnChanges And (RunHistoryItem.CounterCreated > 0 Or RunHistoryItem.CounterChanged > 0 Or RunHistoryItem.CounterDelete > 0 Or RunHistoryItem.CounterError > 0 Or RunHistoryItem.CounterCritical > 0)) Then
                LogToFile("Sending mail: Server=" & Settings.MailServer & ", Sender=" & Settings.MailSender & ", Recipient=" & Settings.MailRecipient & ", Subject=" & My.Application.Info.ProductName & " - " & Settings.Name & RunHistoryItem.Alert & ", Attachment=" & Attachment & ".")
                ' A non-empty MailUser sends MailUser and MailPassword as credentials; otherwise
                ' empty strings are passed. In both branches the log file goes along only when
                ' AttachLogFile is set, and Nothing is passed in its place otherwise.
                If Settings.MailUser <> "" Then
                    If Settings.AttachLogFile Then
                        objMail.SendMail(Settings.MailServer, Settings.MailSender, Settings.MailRecipient, My.Application.Info.ProductName & " - " & Settings.Name & RunHistoryItem.Alert, tmpText, tmpHTML, Attachment, Settings.MailUser, Settings.MailPassword)
                    Else
                        objMail.SendMail(Settings.MailServer, Settings.MailSender, Settings.MailRecipient, My.Application.Info.ProductName & " - " & Settings.Name & RunHistoryItem.Alert, tmpText, tmpHTML, Nothing, Settings.MailUser, Settings.MailPassword)
                    End If
                ElseIf Settings.AttachLogFile Then
                    objMail.SendMail(Settings.MailServer, Settings.MailSender, Settings.MailRecipient, My.Application.Info.ProductName & " - " & Settings.Name & RunHistoryItem.Alert, tmpText, tmpHTML, Attachment, "", "")
                Else
                    objMail.SendMail(Settings.MailServer, Settings.MailSender, Settings.MailRecipient, My.Application.Info.ProductName & " - " & Settings.Name & RunHistoryItem.Alert, tmpText, tmpHTML, Nothing, "", "")
                End If
            End If
        Catch ex As Exception
            LogToFile("Error while sending mail: " & ex.Source & ": " & ex.Message)
        End Try
    End Sub

#End Region

#End Region

#Region "Methods"


    ''' <summary>
    ''' Searches the Dirtarget for the destinationObject
    ''' </summary>
    ''' <param name="searchResult"></param>
    ''' <param name="destContainer"></param>
    ''' <param name="NoSingularMatch"></param>
    ''' <param name="dirCon"></param>
    ''' <returns></returns>
    Public Function objectExists(ByVal searchResult As SearchResult, ByVal destContainer As DirectoryEntry, ByRef NoSingularMatch As Boolean, ByVal dirCon As DirectoryConnection) As DirectoryEntry
        ' Returns the matching destination entry, or Nothing when no single match exists.
        ' NoSingularMatch is only ever set to True, and only when the search finds several
        ' objects, so the caller has to reset it before each call. An array or empty source value
        ' counts an error and throws.
        Dim objsearch As DirectorySearcher
        Dim objSearchResults As SearchResultCollection
        Dim objFound As DirectoryEntry
        Dim DestinationField As String
        Dim UniqueIdentifyAttribute As ObjectUniqueIdentifyingAttributeMapping
        Dim destValue As Object
        Dim UpperDestinationField As String

        'Retrieve the unique identifying attribute for the destination object class
        UniqueIdentifyAttribute = Settings.ObjectUniqueIdentifyingAttributeMapping.GetMappingForDestinationObjectClass(Settings.DestObjectClass)
        DestinationField = UniqueIdentifyAttribute.DestinationField
        UpperDestinationField = DestinationField.ToUpper

        ' First path: the unique attribute is the RDN attribute itself. The source value is taken
        ' through the field mapping stored under the lower-cased attribute name, and the object is
        ' looked up directly under destContainer, so no search is run.
        If UpperDestinationField = Settings.DestObjectCategoryRDNAttributeName.ToUpper Then
            destValue = GetSourceValueForAttributeMapping(Settings.FieldMapping(Settings.DestObjectCategoryRDNAttributeName.ToLower), searchResult, dirCon)
            If destValue Is Nothing Then destValue = ""
            ' The array test has to come before the comparison with "", because comparing an array
            ' with a string raises an error instead of returning False.
            If IsArray(destValue) Then
                RunHistoryItem.CounterError += 1
                Throw New Exception("The source value of the object category attribute is an array.")
            End If
            If destValue = "" Then
                RunHistoryItem.CounterError += 1
                Throw New Exception("The source value of the object category attribute is empty.")
            End If
            If Settings.Verbose Then
                LogToFile("Searching object of class " & Settings.DestObjectClass & " by " & Settings.DestObjectCategoryRDNAttributeName & "=" & EscapeRDN(destValue))
            End If
            Try
                ' Children.Find throws when nothing matches (Mono returns Nothing), so not found
                ' becomes Nothing here; a server, network or access error goes to the caller.
                objFound = destContainer.Children.Find(Settings.DestObjectCategoryRDNQualifier & "=" & EscapeRDN(destValue), Settings.DestObjectClass)
            Catch ex As DirectoryServicesCOMException When ex.ErrorCode = &H80072030
                objFound = Nothing
                LogToFile("Object not found in the destination container")
            End Try
            Return objFound
        ElseIf UpperDestinationField = "DISTINGUISHEDNAME" Then
            If Settings.Verbose Then
                LogToFile("Source object DN: " & ConvertPathToDN(searchResult.Path))
            End If
            Try
                objFound = authDirectoryEntry("LDAP://" & dirCon.DirectoryServer & "/" & ConvertPathToDN(searchResult.Path), dirCon.User, dirCon.Password, dirCon.BindingOptions)
            Catch ex As Exception
                objFound = Nothing
                LogToFile("Component could not be created")
            End Try
            Return objFound
        End If

        ' Third path: a subtree search from the connection's root on the mapped attribute. For
        ' example, DestinationField "mail" and the value "a*b" give the filter "(mail=a\2ab)",
        ' because EscapeLdapFilterValue escapes the value. Only the RDN attribute is requested,
        ' since the result is used just to reach the entry.
        destValue = GetSourceValueForAttributeMapping(UniqueIdentifyAttribute, searchResult, dirCon)
        If destValue Is Nothing Then
            destValue = ""
        End If
        If IsArray(destValue) Then
            RunHistoryItem.CounterError = RunHistoryItem.CounterError + 1
            Throw New Exception("The source value of the unique identifying attribute is an array.")
        End If
        If destValue = "" Then
            RunHistoryItem.CounterError += 1
            Throw New Exception("The source value of the unique identifying attribute is empty.")
        End If
        If Settings.Verbose Then
            LogToFile("Searching in " & dirCon.ConnectionString & " for " & DestinationField & "=" & destValue)
        End If
        'Create the Searcher with the searchfilter, property and scope
        objsearch = New DirectorySearcher(authDirectoryEntry(dirCon.ConnectionString, dirCon.User, dirCon.Password, dirCon.BindingOptions), "(" & DestinationField & "=" & EscapeLdapFilterValue(CStr(destValue)) & ")", New String() {Settings.DestObjectCategoryRDNAttributeName}, SearchScope.Subtree)
        If dirCon.DirectoryType = DirectoryConnection.enumDirectoryType.ActiveDirectory Then
            ' A non-zero PageSize turns on paged searching, so Active Directory can return results
            ' beyond its per-query size limit.
            objsearch.PageSize = 100
        End If
        If dirCon.AsynchronousQuery Then CallByName(objsearch, "Asynchronous", CallType.Set, True) ' late-bound: Mono's DirectorySearcher has no Asynchronous
        objSearchResults = objsearch.FindAll
        ' Exactly one hit is a match. Zero hits is a normal "not found". Two or more hits count an
        ' error and set NoSingularMatch, so the caller can tell an ambiguous match from a missing
        ' one.
        If objSearchResults.Count = 1 Then
            LogToFile("Object found: " & objSearchResults(0).Path & ".")
            objFound = objSearchResults(0).GetDirectoryEntry
        ElseIf objSearchResults.Count = 0 Then
            LogToFile(CStr("No object found for (" & DestinationField & "=" & destValue & ")."))
            objFound = Nothing
        Else
            LogToFile("The search returned more than one object.")
            RunHistoryItem.CounterError += 1
            NoSingularMatch = True
            objFound = Nothing
        End If
        ' The collection is disposed only after GetDirectoryEntry has taken the entry out of it.
        objSearchResults.Dispose()
        Return objFound
    End Function

    ''' <summary>
    ''' An empty (or Nothing) User opens the entry with the process's own credentials and applies
    ''' the binding options afterwards. Otherwise the user and password are passed together with the
    ''' binding options. The password is never written to the log.
    ''' </summary>
    Public Function authDirectoryEntry(ByVal Path As String, ByVal User As String, ByVal PWD As String, ByVal Binding As AuthenticationTypes) As DirectoryEntry
        Dim entry As DirectoryEntry
        If User = "" Then
            If Me.DebugMode Then
                LogToFile("new DirectoryEntry(" & Path & ") AuthenticationType=" & Binding.ToString)
            End If
            entry = New DirectoryEntry(Path)
            entry.AuthenticationType = Binding
            Return entry
        End If
        If Me.DebugMode Then
            LogToFile("new DirectoryEntry(" & Path & "," & User & "," & Binding.ToString)
        End If
        Return New DirectoryEntry(Path, User, PWD, Binding)
    End Function

#End Region

    ''' <summary>
    ''' A KeepLogInDays of 0 switches off both the file cleanup and the run-history cleanup. With
    ''' CommitChanges off, files and runs are counted and logged but nothing is removed.
    ''' </summary>
    Public Sub DeleteOldLogFiles(ByVal LogFileDirectory As String)
        Dim i As Integer
        Dim tempFileSearchResults() As String
        Dim tmpFileInfo As System.IO.FileInfo
        Dim LogFileName As String
        Dim SpanAge As System.TimeSpan
        Dim DeletedCount As Integer
        Dim RunIndex As Integer

        If Settings.KeepLogInDays = 0 Then
            Exit Sub
        End If
        DeletedCount = 0
        LogToFile("Deleting log files older than " & CStr(Settings.KeepLogInDays) & " days.")
        ' Only the top level of the folder is searched.
        tempFileSearchResults = System.IO.Directory.GetFiles(LogFileDirectory, "*.log", System.IO.SearchOption.TopDirectoryOnly)
        For i = 0 To tempFileSearchResults.Length - 1
            LogFileName = tempFileSearchResults(i)
            tmpFileInfo = New System.IO.FileInfo(LogFileName)
            SpanAge = DateAndTime.Now - tmpFileInfo.CreationTime
            ' TimeSpan.Days truncates to whole days. With KeepLogInDays = 7, a file created 7 days
            ' and 23 hours ago gives Days = 7 and is kept, while one 8 days old gives 8 and is
            ' deleted.
            If SpanAge.Days > Settings.KeepLogInDays Then
                DeletedCount += 1
                If Settings.Verbose Then
                    LogToFile("Deleting Logfile: " & tmpFileInfo.Name & ".")
                End If
                If Settings.CommitChanges Then
                    tmpFileInfo.Delete()
                End If
            End If
        Next
        ' The count includes files that match but were not deleted because CommitChanges is off.
        LogToFile(CStr(DeletedCount) & " Log-Files will be deleted.")

        'Do the Cleanup of the RunHistory collection
        If SynchronisationProject.RunHistory Is Nothing Then
            Exit Sub
        End If
        If Settings.Verbose Then
            LogToFile("Removing runs older than " & CStr(Settings.KeepLogInDays) & " days.")
        End If
        ' The loop runs backwards, so removing an entry does not shift the indexes still to be
        ' visited.
        For RunIndex = SynchronisationProject.RunHistory.Count - 1 To 0 Step -1
            SpanAge = DateAndTime.Now - SynchronisationProject.RunHistory(RunIndex).RunStartDate
            'Check if the run belongs to the current Synchronisation
            If SpanAge.Days > Settings.KeepLogInDays And SynchronisationProject.RunHistory(RunIndex).SynchronisationID.ToLower = Settings.Name.ToLower Then
                If Settings.CommitChanges Then
                    SynchronisationProject.RunHistory.Remove(SynchronisationProject.RunHistory(RunIndex))
                End If
            End If
        Next
    End Sub
End Class
