Imports System.IO
Imports Xunit

''' <summary>
''' Script mappings and business rules, run through the script control against the test slapd.
''' </summary>
<Collection("ldap")>
Public Class BusinessRulesTests
    Implements IDisposable

    Private ReadOnly ldap As LdapServer
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "ldapsync-rules-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly log As New List(Of String)

    Public Sub New(server As LdapServer)
        ldap = server
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    Private Function NewAgent(ParamArray rules As BusinessRule()) As Agent
        Dim s As New Synchronisation With {.Name = "Rules", .LogFilePath = folder, .SynchronisationType = Synchronisation.enumSynchronisationType.FullSynch,
            .SourceObjectClass = "inetOrgPerson", .DestObjectClass = "inetOrgPerson", .DestObjectCategoryRDNQualifier = "cn", .DestObjectCategoryRDNAttributeName = "cn", .BusinessRules = rules}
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
        AddHandler agent.NewLogEntry, Sub(text) log.Add(text)
        Return agent
    End Function

    <Fact>
    Public Sub AScriptErrorIsLoggedAndARuleWhoseConditionFailsLeavesTheRunAlone()
        Dim agent = NewAgent(
            New BusinessRule With {.Name = "vbscript only", .ProcessingEvent = enumEvent.General_BeforeStartingSynchronizationProject,
                .InstructionOptions = enumInstructionOptions.ExecuteProcessingFunction, .Instruction = "Set x = Nothing"},
            New BusinessRule With {.Name = "never", .ProcessingEvent = enumEvent.General_BeforeStartingSynchronizationProject,
                .AdditionalCondition = "Year(Now) < 2000", .ProcessingOptions = enumProcessingOptions.StopAll})

        agent.RunSynchronisation(False)

        Assert.Contains(log, Function(l) l.StartsWith("Business rule vbscript only: error: ") AndAlso l.Contains("'Set'"))
        ' The run went on past the rules to the source search (which ends at its hidden path).
        Assert.Contains(log, Function(l) l.StartsWith("Critical error, the run ends: ["))
        Assert.Equal(1, agent.RunHistoryItem.CounterError)
    End Sub

    <Fact>
    Public Sub ARuleWhoseConditionHoldsEndsTheRunAndReportsToTheLog()
        Dim agent = NewAgent(New BusinessRule With {.Name = "weekday", .ProcessingEvent = enumEvent.General_BeforeStartingSynchronizationProject,
            .AdditionalCondition = "Year(Now) > 2000", .ProcessingOptions = enumProcessingOptions.StopProcessingCurrentSynchronization,
            .ReportingOptions = {New ReportingOption With {.ReportKind = enumReportingOptions.AddToEntryLogFile, .Message = "not today"}}})

        Assert.Equal(enumProcessingOptions.StopProcessingCurrentSynchronization, agent.RunSynchronisation(False))

        Assert.Contains("Business rule weekday (Rules): not today", File.ReadAllText(agent.RunHistoryItem.LogFilePath))
        Assert.Equal(RunHistoryItem.enumRunStatus.Aborted, agent.RunHistoryItem.RunStatus)
    End Sub

End Class
