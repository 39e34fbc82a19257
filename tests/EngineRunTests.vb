''' <summary>
''' Runs of a definition through Agent.RunSynchronisation against the test slapd. The source search path
''' is a hidden string, so every run here ends there as a critical error.
''' </summary>
<Collection("ldap")>
Public Class EngineRunTests
    Implements IDisposable

    ''' <summary>
    ''' The shared slapd fixture of the "ldap" collection.
    ''' </summary>
    Private ReadOnly ldap As LdapServer
    ''' <summary>
    ''' A log folder unique to this test instance; the USN and log files of its runs go here.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "ldapsync-run-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Holds both GlobalEvent ids and StatusChanges names in the order they arrive, so a test can
    ''' assert the whole sequence.
    ''' </summary>
    Private ReadOnly events As New List(Of String)

    Public Sub New(server As LdapServer)
        ldap = server
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ''' <summary>A delta definition of inetOrgPersons from ou=src to ou=dst, logging into its own folder.</summary>
    Private Function NewAgent() As Agent
        ' The name "People" is also the SynchronisationID of the history items and the prefix of
        ' the USN file People_highestCommittedUSN.dat.
        Dim s As New Synchronisation With {.Name = "People", .LogFilePath = folder, .DirectoryDeltaSynchronizationFieldName = "",
            .SynchronisationType = Synchronisation.enumSynchronisationType.DeltaSynch, .SourceObjectClass = "inetOrgPerson",
            .DestObjectClass = "inetOrgPerson", .DestObjectCategoryRDNQualifier = "cn", .DestObjectCategoryRDNAttributeName = "cn"}
        s.SourceConnection = New SourceDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = "ou=src,dc=example,dc=test",
            .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = DirectoryServices.AuthenticationTypes.None}
        s.DestinationConnection = {New DestinationDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = "ou=dst,dc=example,dc=test",
            .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = DirectoryServices.AuthenticationTypes.None}}
        s.FieldMapping.Add(New AttributeMapping With {.DestinationField = "cn", .SourceValue = "cn"})
        s.ObjectUniqueIdentifyingAttributeMapping.Add(New ObjectUniqueIdentifyingAttributeMapping With {
            .SourceObjectClass = "inetOrgPerson", .DestinationObjectClass = "inetOrgPerson", .SourceValue = "cn", .DestinationField = "cn"})
        Dim project As New SynchronisationProject
        project.Synchronisations.Add(s)
        Dim agent As New Agent With {.SynchronisationProject = project, .Settings = s}
        AddHandler agent.GlobalEvent, AddressOf OnGlobalEvent
        AddHandler agent.StatusChanges, Sub(status, text) events.Add(status.ToString)
        Return agent
    End Function

    ''' <summary>
    ''' Records only the event id. The ByRef parameters are taken to match the agent's event, and
    ''' none of them is changed.
    ''' </summary>
    Private Sub OnGlobalEvent(EventID As enumEvent, Message As String, ByRef Settings As Synchronisation, ByRef srcObject As DirectoryServices.DirectoryEntry,
                              ByRef destObject As DirectoryServices.DirectoryEntry, ByRef destDirectory As DirectoryConnection, attrName As String,
                              oldValue As Object, ByRef newValue As Object, ByRef ProcessingOptions As enumProcessingOptions)
        events.Add(EventID.ToString)
    End Sub

    ''' <summary>A one-message SMTP answerer on 127.0.0.1:25; the task gives the DATA part it received.</summary>
    Private Shared Function ReceiveOneMail() As Task(Of String)
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 25)
        ' ReuseAddress lets the next test bind port 25 again while the previous socket is still
        ' closing.
        listener.Server.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.ReuseAddress, True)
        ' Listening starts before the task is returned, so the port is open before the run tries
        ' to send its mail.
        listener.Start()
        Return Task.Run(Function()
                            Dim data As New Text.StringBuilder
                            ' Serves exactly one client. AutoFlush sends each reply at once, and
                            ' CRLF line ends are what SMTP expects.
                            Using client = listener.AcceptTcpClient(), reader As New StreamReader(client.GetStream()), writer As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                                writer.WriteLine("220 test")
                                Dim line = reader.ReadLine()
                                Do Until line Is Nothing OrElse line.StartsWith("QUIT")
                                    ' After DATA, every line up to the lone "." goes into the
                                    ' result; the "." itself is not kept.
                                    If line = "DATA" Then
                                        writer.WriteLine("354 go on")
                                        line = reader.ReadLine()
                                        Do Until line = "."
                                            data.AppendLine(line)
                                            line = reader.ReadLine()
                                        Loop
                                    End If
                                    ' Every other command, and the end of the message, gets "250
                                    ' ok", which is enough for a client to send one mail.
                                    writer.WriteLine("250 ok")
                                    line = reader.ReadLine()
                                Loop
                                writer.WriteLine("221 bye")
                            End Using
                            ' The listener stops after one session, so a second mail would find
                            ' the port closed.
                            listener.Stop()
                            Return data.ToString()
                        End Function)
    End Function

    <Fact>
    Public Sub ARunLeavesItsLogHistoryUsnFileCompressedLogReportAndMail()
        Dim agent = NewAgent()
        With agent.Settings
            .CommitChanges = True
            ' CompressKeepOriginal leaves both the log and a .gz copy of it, and both are checked
            ' below.
            .CompressLogFile = Synchronisation.enumCompressionOptions.CompressKeepOriginal
            .AttachLogFile = True
            .MailServer = "127.0.0.1" : .MailSender = "sync@example.test" : .MailRecipient = "admin@example.test" : .MailUser = "sync"
        End With
        ' The listener must be up before the run, which mails its report at the end.
        Dim mail = ReceiveOneMail()

        ' The run still returns ContinueAfterBusinessRuleProcessing even though it ended in a
        ' critical error.
        Assert.Equal(enumProcessingOptions.ContinueAfterBusinessRuleProcessing, agent.RunSynchronisation(True))

        Dim item = agent.SynchronisationProject.RunHistory.Single()
        Assert.Equal("People", item.SynchronisationID)
        Assert.Equal(RunHistoryItem.enumRunStatus.CriticalError, item.RunStatus)
        ' The alert suffix reappears in the mail as "People - CriticalError".
        Assert.Equal(" - CriticalError", item.Alert)
        Assert.Equal(1, item.CounterCritical)
        ' Requires RunStartDate <= RunFinishedDate <= Now.
        Assert.InRange(item.RunFinishedDate, item.RunStartDate, Now)
        ' No licence: the run was a test run, and the definition keeps its own flag.
        Assert.False(item.CommitChanges)
        Assert.True(agent.Settings.CommitChanges)
        ' The exact order of the status changes the run reported, from Preparing through the
        ' source query to Finished.
        Assert.Equal({"Preparing", "CheckingOnline", "CommittingChanges", "QueryingSourceForChanges", "Finalizing", "Finished"}, events)
        Dim log = File.ReadAllText(item.LogFilePath)
        Assert.StartsWith(Path.Combine(folder, "Synchronisation_"), item.LogFilePath)
        Assert.Contains("SCRIPT INFORMATION", log)
        Assert.Contains("Critical error, the run ends: [", log)
        Assert.Contains("CriticalError: created 0, changed 0, deleted 0, errors 0, critical 1.", log)
        Assert.True(File.Exists(item.USNFilePath))
        Using gz As New Compression.GZipStream(File.OpenRead(item.LogFilePath & ".gz"), Compression.CompressionMode.Decompress), reader As New StreamReader(gz)
            ' xUnit's StartsWith takes the expected prefix first, so the file log must begin with
            ' the whole decompressed text; lines may follow it that were written after
            ' compression.
            Assert.StartsWith(reader.ReadToEnd(), log)
        End Using
        Assert.Contains("People", File.ReadAllText(item.LogFileDirectory & "[46094]"))
        ' Waits at most 20 seconds for the mail session to end.
        Assert.True(mail.Wait(20000))
        Assert.Contains("People - CriticalError", mail.Result)
        ' The attachment is the compressed log, not the plain one.
        Assert.Contains(Path.GetFileName(item.LogFilePath) & ".gz", mail.Result)
        ' The sent mail has let go of its attachment.
        File.Open(item.LogFilePath & ".gz", FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
    End Sub

    <Fact>
    Public Sub DeltaRunReadsTheStoredUsnAndKeepsIt_FullOverrideSkipsIt_NoReportMail()
        Dim agent = NewAgent()
        ' A mail server is configured, but DoNotSendReports must keep the run from mailing. No
        ' listener is started, and the log must not mention sending.
        agent.Settings.MailServer = "127.0.0.1" : agent.Settings.MailSender = "a@example.test" : agent.Settings.MailRecipient = "b@example.test"
        agent.Settings.OnlySendReportOnChanges = Synchronisation.enumMailOptions.DoNotSendReports
        Directory.CreateDirectory(folder)
        Dim usnFile = Path.Combine(folder, "People_highestCommittedUSN.dat")
        ' A stored USN of 42 from an earlier run, which a delta run reads before searching.
        File.WriteAllText(usnFile, "42")

        agent.RunSynchronisation(False)
        ' The stored value is read into lastRunHighestCommittedUSN. The current USN stays "0"
        ' because the source search ends the run first, and the file keeps 42.
        Assert.Equal("42", agent.RunHistoryItem.lastRunHighestCommittedUSN)
        Assert.Equal("0", agent.RunHistoryItem.CurrentHighestCommitedUSN)
        Assert.Equal("42", File.ReadAllText(usnFile))
        Assert.DoesNotContain("Sending mail", File.ReadAllText(agent.RunHistoryItem.LogFilePath))

        ' "F" makes this one run a full one. No stored USN is read, and the definition itself
        ' stays DeltaSynch.
        agent.RunSynchronisation(False, "F")
        Assert.Null(agent.RunHistoryItem.lastRunHighestCommittedUSN)
        Assert.Equal(Synchronisation.enumSynchronisationType.DeltaSynch, agent.Settings.SynchronisationType)
    End Sub

    <Fact>
    Public Sub DeleteOldLogFilesRemovesOldLogsAndOldRunsOfThisDefinitionOnly()
        Dim agent = NewAgent()
        ' With a limit of 2 days, files and runs that are 5 days old are past it, and today's are
        ' not.
        agent.Settings.KeepLogInDays = 2
        agent.Settings.CommitChanges = True
        Directory.CreateDirectory(folder)
        Dim oldLog = Path.Combine(folder, "old.log"), newLog = Path.Combine(folder, "new.log"), oldUsn = Path.Combine(folder, "old.dat")
        For Each f In {oldLog, newLog, oldUsn}
            File.WriteAllText(f, "")
        Next
        For Each f In {oldLog, oldUsn}
            ' Both creation and write time are set back, so the files count as old whichever date
            ' is checked.
            File.SetCreationTime(f, Now.AddDays(-5))
            File.SetLastWriteTime(f, Now.AddDays(-5))
        Next
        Dim history = agent.SynchronisationProject.RunHistory
        history.Add(New RunHistoryItem With {.SynchronisationID = "people", .RunStartDate = Now.AddDays(-5)})
        history.Add(New RunHistoryItem With {.SynchronisationID = "Other", .RunStartDate = Now.AddDays(-5)})
        history.Add(New RunHistoryItem With {.SynchronisationID = "People", .RunStartDate = Now})

        agent.DeleteOldLogFiles(folder)

        ' Only the old .log file is removed. The equally old .dat file and the new log stay.
        Assert.Equal({False, True, True}, {oldLog, newLog, oldUsn}.Select(Function(f) File.Exists(f)))
        ' The old "people" run goes although it differs in case, the old run of "Other" stays
        ' because it belongs to another definition, and today's "People" run stays because it is
        ' new.
        Assert.Equal({"Other", "People"}, history.Select(Function(h) h.SynchronisationID))
    End Sub

End Class
