Option Compare Text

Imports System.DirectoryServices
Imports System.Collections.ObjectModel
Imports SOLVERIXCommon
Imports Norrivo.Common
Imports Norrivo.Common.ExchangeCommon

Partial Public Class Agent
#Region "Events"
#Region "Mail"
    Public Sub SendMail(ByVal tmpText As String, ByVal tmpHTML As String)
        Dim Attachment As String = Nothing
        Dim objMail As Mail
        Try
            If CStr(GetMailSender(Settings)) = "" Or Settings.MailServer = "" Or Settings.MailRecipient = "" Then
                ' No Mail server Info
                LogToFile("No mail server information available, no mail sent.")
                Exit Sub
            End If
            objMail = New Mail
            Attachment = _currentLogFile
            ' Any compression option other than DoNotCompress is assumed to have produced the log
            ' file with ".zip" appended.
            If GetCompressLogFileOption(Settings) <> Synchronisation.enumCompressionOptions.DoNotCompress Then
                Attachment = _currentLogFile & ".zip"
            End If
            ' With OnlySendReportOnChanges set, a run with no creations, changes, deletions,
            ' errors or critical events sends no mail.
            If Not GetOnlySendReportOnChanges(Settings) Or GetCounterCreated(RunHistoryItem) > 0 Or GetCounterChanged(RunHistoryItem) > 0 Or GetCounterDelete(RunHistoryItem) > 0 Or GetCounterError(RunHistoryItem) > 0 Or GetCounterCritical(RunHistoryItem) > 0 Then
                LogToFile("Sending mail: Server=" & Settings.MailServer & ", Sender=" & CStr(GetMailSender(Settings)) & ", Recipient=" & Settings.MailRecipient & ", Subject=" & My.Application.Info.ProductName & " - " & CStr(GetSynchronisationName(Settings)) & RunHistoryItem.Alert & ", Attachment=" & Attachment & ".")
                ' Credentials are passed only when a mail user is configured. Otherwise empty
                ' strings are sent.
                If CStr(GetMailUser(Settings)) <> "" Then
                    If IsLogFileAttached(Settings) Then
                        objMail.Send(Settings.MailServer, GetMailSender(Settings), Settings.MailRecipient, My.Application.Info.ProductName & " - " & GetSynchronisationName(Settings) & RunHistoryItem.Alert, tmpText, tmpHTML, Attachment, GetMailUser(Settings), GetMailPassword(Settings))
                    Else
                        objMail.Send(Settings.MailServer, GetMailSender(Settings), Settings.MailRecipient, My.Application.Info.ProductName & " - " & GetSynchronisationName(Settings) & RunHistoryItem.Alert, tmpText, tmpHTML, Nothing, GetMailUser(Settings), GetMailPassword(Settings))
                    End If
                ElseIf IsLogFileAttached(Settings) Then
                    objMail.Send(Settings.MailServer, GetMailSender(Settings), Settings.MailRecipient, My.Application.Info.ProductName & " - " & GetSynchronisationName(Settings) & RunHistoryItem.Alert, tmpText, tmpHTML, Attachment, "", "")
                Else
                    objMail.Send(Settings.MailServer, GetMailSender(Settings), Settings.MailRecipient, My.Application.Info.ProductName & " - " & CStr(GetSynchronisationName(Settings)) & RunHistoryItem.Alert, tmpText, tmpHTML, Nothing, "", "")
                End If
            End If
        Catch ex As Exception
            ' Mail failures are logged and not rethrown, so a failed report does not fail the run.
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
        Dim objsearch As DirectorySearcher
        Dim objSearchResults As SearchResultCollection
        Dim objFound As DirectoryEntry
        Dim DestinationField As String
        Dim UniqueIdentifyAttribute As ObjectUniqueIdentifyingAttributeMapping
        Dim destValue As Object
        Dim UpperDestinationField As String

        'Retrieve the unique identifying attribute for the destination object class
        UniqueIdentifyAttribute = CType(GetDestinationClassMapping(GetUniqueIdentifyingMapping(Settings), GetDestObjectClass(Settings)), ObjectUniqueIdentifyingAttributeMapping)
        DestinationField = UniqueIdentifyAttribute.DestinationField
        UpperDestinationField = CStr(ToUpperText(ToUpperCase(DestinationField)))

        ' When the unique field is the naming attribute, the object is looked up by RDN among the
        ' direct children of destContainer only, not in a subtree search.
        If UpperDestinationField = CStr(ToUpperText(ToUpperCase(GetDestObjectCategoryAttribute(Settings)))) Then
            ' The field mapping is keyed by the lower-case attribute name.
            destValue = ResolveMappedSourceValue2(Me, CType(GetFieldMapping(Settings), KeyedCollection(Of String, AttributeMapping))(CStr(ToLowerText(GetDestObjectCategoryAttribute(Settings)))), searchResult, dirCon)
            ' Nothing is turned into an empty string so the empty check below catches it. Arrays
            ' are rejected because a single value is needed to build the RDN or filter.
            If destValue Is Nothing Then destValue = ""
            If IsArray(destValue) Then
                RunHistoryItem.CounterError += 1
                Throw New Exception("The source value of the object category attribute is an array.")
            End If
            If destValue = "" Then
                RunHistoryItem.CounterError += 1
                Throw New Exception("The source value of the object category attribute is empty.")
            End If
            If GetVerbose(Settings) Then
                LogToFile("Searching object of class " & CStr(GetDestObjectClass(Settings)) & " by " & CStr(GetDestObjectCategoryAttribute(Settings)) & "=" & EscapeRDN(destValue))
            End If
            Try
                ' Children.Find throws when nothing matches, so not found becomes Nothing here.
                objFound = CType(destContainer.Children.Find(GetDestObjectCategoryQualifier(Settings) & "=" & EscapeRDN(destValue), GetDestObjectClass(Settings)), DirectoryEntry)
            Catch ex As Exception
                objFound = Nothing
                LogToFile("Object not found in the destination container")
            End Try
            Return objFound
        ElseIf UpperDestinationField = "DISTINGUISHEDNAME" Then
            If GetVerbose(Settings) Then
                LogToFile("Source object DN: " & ConvertPathToDN(searchResult.Path))
            End If
            Try
                ' The source DN is reused on the target server. DirectoryEntry binds lazily, so a
                ' returned entry does not prove the object exists.
                objFound = authDirectoryEntry("LDAP://" & GetDirectoryServer(dirCon) & "/" & ConvertPathToDN(searchResult.Path), GetUser(dirCon), dirCon.Password, GetBindingOptions(dirCon))
            Catch ex As Exception
                objFound = Nothing
                LogToFile("Component could not be created")
            End Try
            Return objFound
        End If

        destValue = ResolveMappedSourceValue2(Me, UniqueIdentifyAttribute, searchResult, dirCon)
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
        If GetVerbose(Settings) Then
            LogToFile("Searching in " & GetConnectionString(dirCon) & " for " & DestinationField & "=" & destValue)
        End If
        'Create the Searcher with the searchfilter, property and scope
        objsearch = New DirectorySearcher(authDirectoryEntry(GetConnectionString(dirCon), GetUser(dirCon), GetPassword(dirCon), GetBindingOptions(dirCon)), CStr("(" & DestinationField & "=" & EscapeLdapFilterValue(CStr(destValue)) & ")"), New String() {CStr(GetDestObjectCategoryAttribute(Settings))}, SearchScope.Subtree)
        If GetDirectoryType(dirCon) = DirectoryConnection.enumDirectoryType.ActiveDirectory Then
            ' Paging lets Active Directory return results beyond the server's size limit. Other
            ' directory types search without paging.
            objsearch.PageSize = 100
        End If
        objsearch.Asynchronous = GetAsynchronousQuery(dirCon)
        objSearchResults = objsearch.FindAll
        If objSearchResults.Count = 1 Then
            LogToFile("Object found: " & objSearchResults(0).Path & ".")
            objFound = objSearchResults(0).GetDirectoryEntry
        ElseIf objSearchResults.Count = 0 Then
            LogToFile(CStr("No object found for (" & DestinationField & "=" & destValue & ")."))
            objFound = Nothing
        Else
            LogToFile("The search returned more than one object.")
            RunHistoryItem.CounterError += 1
            ' NoSingularMatch is only ever set to True here and never reset, so the caller must
            ' start it as False. It is the only way to tell an ambiguous match from no match,
            ' since both return Nothing.
            NoSingularMatch = True
            objFound = Nothing
        End If
        Return objFound
    End Function

    Public Function authDirectoryEntry(ByVal Path As String, ByVal User As String, ByVal PWD As String, ByVal Binding As AuthenticationTypes) As DirectoryEntry
        Dim Destinationobjects As DirectoryEntry
        ' With no user name, the entry binds with the current process credentials. The debug log
        ' never includes the password.
        If User = "" Then
            If GetDebugMode(Me) Then
                LogToFile("new DirectoryEntry(" & Path & ") AuthenticationType=" & Binding.ToString)
            End If
            Destinationobjects = New DirectoryEntry(Path)
            Destinationobjects.AuthenticationType = Binding
            Return Destinationobjects
        End If
        If GetDebugMode(Me) Then
            LogToFile("new DirectoryEntry(" & Path & "," & User & "," & Binding.ToString)
        End If
        Return New DirectoryEntry(Path, User, PWD, Binding)
    End Function

#End Region

    Public Sub DeleteOldLogFiles(ByVal LogFileDirectory As String)
        Dim i As Integer
        Dim tempFileSearchResults() As String
        Dim tmpFileInfo As System.IO.FileInfo
        Dim LogFileName As String
        Dim SpanAge As System.TimeSpan
        Dim DeletedCount As Integer
        Dim RunIndex As Integer

        ' Zero turns off both the log file cleanup and the run history cleanup.
        If Settings.KeepLogInDays = 0 Then
            Exit Sub
        End If
        DeletedCount = 0
        LogToFile("Deleting log files older than " & CStr(Settings.KeepLogInDays) & " days.")
        tempFileSearchResults = System.IO.Directory.GetFiles(LogFileDirectory, "*.log", System.IO.SearchOption.TopDirectoryOnly)
        For i = 0 To tempFileSearchResults.Length - 1
            LogFileName = tempFileSearchResults(i)
            tmpFileInfo = New System.IO.FileInfo(LogFileName)
            SpanAge = DateAndTime.Now - tmpFileInfo.CreationTime
            ' TimeSpan.Days drops partial days and the test is strictly greater, so with
            ' KeepLogInDays = 7 a file is kept until it is at least 8 days old by creation time.
            If SpanAge.Days > Settings.KeepLogInDays Then
                DeletedCount += 1
                If GetVerbose(Settings) Then
                    LogToFile("Deleting Logfile: " & tmpFileInfo.Name & ".")
                End If
                ' Without CommitChanges, files are only counted and logged, which is why the
                ' summary says "will be deleted".
                If GetCommitChanges(Settings) Then
                    tmpFileInfo.Delete()
                End If
            End If
        Next
        LogToFile(CStr(DeletedCount) & " Log-Files will be deleted.")

        'Do the Cleanup of the RunHistory collection
        If GetRunHistory(SynchronisationProject) Is Nothing Then
            Exit Sub
        End If
        If GetVerbose(Settings) Then
            LogToFile("Removing runs older than " & CStr(Settings.KeepLogInDays) & " days.")
        End If
        ' Walk the list backwards so that removing an entry does not shift the entries still to be
        ' checked.
        For RunIndex = CType(GetRunHistory(SynchronisationProject), List(Of RunHistoryItem)).Count - 1 To 0 Step -1
            ' Only runs older than KeepLogInDays whole days whose SynchronisationID matches the
            ' current synchronisation name, ignoring case, are removed. Runs of other
            ' synchronisations in the same project are kept.
            SpanAge = DateAndTime.Now - CDate(GetRunStartDate(CType(GetRunHistory(SynchronisationProject), List(Of RunHistoryItem))(RunIndex)))
            'Check if the run belongs to the current Synchronisation
            If SpanAge.Days > Settings.KeepLogInDays And CType(GetRunHistory(SynchronisationProject), List(Of RunHistoryItem))(RunIndex).SynchronisationID.ToLower = CStr(ToLowerText(GetSynchronisationName(Settings))) Then
                If GetCommitChanges(Settings) Then
                    CType(GetRunHistory(SynchronisationProject), List(Of RunHistoryItem)).Remove(CType(GetRunHistory(SynchronisationProject), List(Of RunHistoryItem))(RunIndex))
                End If
            End If
        Next
    End Sub
End Class
