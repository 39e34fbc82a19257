''' <summary>
''' Script mappings and business rules, run through the script control against the test slapd.
''' </summary>
<Collection("ldap")>
Public Class BusinessRulesTests
    Implements IDisposable

    ''' <summary>
    ''' The shared slapd fixture that xUnit passes in for the "ldap" collection.
    ''' </summary>
    Private ReadOnly ldap As LdapServer
    ''' <summary>
    ''' A log folder unique to this test instance, removed again in Dispose.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "ldapsync-rules-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly log As New List(Of String)
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own 8-hex suffix and its
    ''' own ou under src and dst on the shared server.
    ''' </summary>
    Private ReadOnly id As String = "r" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly src As String = "ou=" & id & ",ou=src,dc=example,dc=test"
    Private ReadOnly dst As String = "ou=" & id & ",ou=dst,dc=example,dc=test"

    ''' <summary>
    ''' Creates this test's source ou, its destination ou and ou=moved below it. The empty strings
    ''' mark the breaks between the three LDIF entries.
    ''' </summary>
    Public Sub New(server As LdapServer)
        ldap = server
        ldap.Add("dn: " & src, "objectClass: organizationalUnit", "ou: " & id, "", "dn: " & dst, "objectClass: organizationalUnit", "ou: " & id, "",
                 "dn: ou=moved," & dst, "objectClass: organizationalUnit", "ou: moved")
    End Sub

    ''' <summary>
    ''' Only the log folder is removed; the directory entries stay, and the unique id keeps them
    ''' away from other tests.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Builds a full synchronisation of inetOrgPersons from this test's src to its dst. It copies
    ''' cn and sn, matches source and target on cn, and names new targets cn=&lt;value&gt;. The
    ''' given rules are attached, and every log line goes into log for the asserts.
    ''' </summary>
    Private Function NewAgent(ParamArray rules As BusinessRule()) As Agent
        Dim s As New Synchronisation With {.Name = "Rules", .LogFilePath = folder, .SynchronisationType = Synchronisation.enumSynchronisationType.FullSynch,
            .SourceObjectClass = "inetOrgPerson", .DestObjectClass = "inetOrgPerson", .DestObjectCategoryRDNQualifier = "cn", .DestObjectCategoryRDNAttributeName = "cn", .BusinessRules = rules}
        s.SourceConnection = New SourceDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = src,
            .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = DirectoryServices.AuthenticationTypes.None}
        s.DestinationConnection = {New DestinationDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = dst,
            .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = DirectoryServices.AuthenticationTypes.None}}
        s.FieldMapping.Add(New AttributeMapping With {.DestinationField = "cn", .SourceValue = "cn"})
        s.FieldMapping.Add(New AttributeMapping With {.DestinationField = "sn", .SourceValue = "sn"})
        s.ObjectUniqueIdentifyingAttributeMapping.Add(New ObjectUniqueIdentifyingAttributeMapping With {
            .SourceObjectClass = "inetOrgPerson", .DestinationObjectClass = "inetOrgPerson", .SourceValue = "cn", .DestinationField = "cn"})
        Dim project As New SynchronisationProject
        project.Synchronisations.Add(s)
        Dim agent As New Agent With {.SynchronisationProject = project, .Settings = s}
        ' Collects each log line the agent writes, in order.
        AddHandler agent.NewLogEntry, Sub(text) log.Add(text)
        Return agent
    End Function

    <Fact>
    Public Sub AScriptErrorIsLoggedAndARuleWhoseConditionFailsLeavesTheRunAlone()
        ' The first rule is VBScript with Set, which the script control rejects, so it can only
        ' end in an error. The second rule's condition is false for any current year, so its
        ' StopAll is never applied.
        Dim agent = NewAgent(
            New BusinessRule With {.Name = "vbscript only", .ProcessingEvent = enumEvent.General_BeforeStartingSynchronizationProject,
                .InstructionOptions = enumInstructionOptions.ExecuteProcessingFunction, .Instruction = "Set x = Nothing"},
            New BusinessRule With {.Name = "never", .ProcessingEvent = enumEvent.General_BeforeStartingSynchronizationProject,
                .AdditionalCondition = "Year(Now) < 2000", .ProcessingOptions = enumProcessingOptions.StopAll})

        agent.RunSynchronisation(False)

        ' The rule's error is logged under its name, and the message quotes the rejected keyword.
        Assert.Contains(log, Function(l) l.StartsWith("Business rule vbscript only: error: ") AndAlso l.Contains("'Set'"))
        ' The run went on past the rules to the source search (which ends at its hidden path).
        Assert.Contains(log, Function(l) l.StartsWith("Critical error, the run ends: ["))
        ' Only the failed script counts as an error; the critical end of the run is counted apart
        ' from CounterError.
        Assert.Equal(1, agent.RunHistoryItem.CounterError)
    End Sub

    ''' <summary>Provisions persons (cn, givenName = upper cn, sn = reversed cn) from src to dst, licensed and committing.</summary>
    Private Sub Provision(agent As Agent, ParamArray persons As String())
        For Each p In persons
            ' For "ann" this gives givenName ANN and sn nna; for "cid" it gives sn dic.
            ldap.Add("dn: cn=" & p & "," & src, "objectClass: inetOrgPerson", "cn: " & p, "givenName: " & UCase(p), "sn: " & StrReverse(p))
        Next
        ' Without CommitChanges the agent would not write to the destination, and the asserts read
        ' the written entries.
        agent.Settings.CommitChanges = True
        ' A fresh history item makes the counters, such as CounterDelete, start at zero for this
        ' provisioning.
        agent.RunHistoryItem = New RunHistoryItem
        ' ProjectFiles keeps these counts in shared fields. Resetting the handled count and
        ' setting a cap of 100 keeps objects handled in earlier tests from using up the allowance.
        ProjectFiles.objectHandled = 0 : ProjectFiles.MaxObjectsLicensed = 100
        ' Calls SynchronizeDestination directly with the source search results, bypassing
        ' RunSynchronisation, whose own source search ends the run.
        agent.SynchronizeDestination(New DirectoryServices.DirectorySearcher(ldap.Entry(src), "(objectClass=inetOrgPerson)").FindAll())
    End Sub

    ''' <summary>
    ''' Returns the sorted cn values of persons directly under the container. OneLevel keeps people
    ''' moved into ou=moved out of Names(dst).
    ''' </summary>
    Private Function Names(container As String) As String()
        Return New DirectoryServices.DirectorySearcher(ldap.Entry(container), "(objectClass=inetOrgPerson)", {"cn"}, DirectoryServices.SearchScope.OneLevel).FindAll().
            Cast(Of DirectoryServices.SearchResult).Select(Function(r) CStr(r.Properties("cn")(0))).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub ScriptMappingsWriteComputedValues()
        Dim agent = NewAgent()
        ' A VBScript mapping gets the source entry as srcObj. For ann it gives "ANN" & " " & "nna"
        ' = "ANN nna".
        agent.Settings.FieldMapping.Add(New AttributeMapping With {.DestinationField = "displayName", .MappingType = AttributeMappingBase.MappingTypes.VBScript,
            .SourceValue = "srcObj.Read(""givenName"") & "" "" & srcObj.Read(""sn"")"})
        ' The return function as the template gives it.
        agent.Settings.FieldMapping.Add(New AttributeMapping With {.DestinationField = "title", .MappingType = AttributeMappingBase.MappingTypes.VBScriptReturnFunction})
        ' The target under both of its names, holding the values mapped before.
        agent.Settings.FieldMapping.Add(New AttributeMapping With {.DestinationField = "description", .MappingType = AttributeMappingBase.MappingTypes.VBScript,
            .SourceValue = "destObject.Properties(""cn"").Value & ""/"""})
        ' Runs after the cn and sn mappings added in NewAgent, so destObj already holds sn "nna"
        ' and UCase gives "NNA".
        agent.Settings.FieldMapping.Add(New AttributeMapping With {.DestinationField = "initials", .MappingType = AttributeMappingBase.MappingTypes.VBScript,
            .SourceValue = "UCase(destObj.Properties(""sn"").Value)"})

        Provision(agent, "ann")
        Dim ann = ldap.Entry("cn=ann," & dst)

        ' The title check shows that the unedited return-function template, with no SourceValue,
        ' yields the person's cn.
        Assert.Equal("ANN nna", ann.Properties("displayName").Value)
        Assert.Equal("ann", ann.Properties("title").Value)
        Assert.Equal({"ann/", "NNA"}, {ann.Properties("description").Value, ann.Properties("initials").Value})
    End Sub

    <Fact>
    Public Sub RulesStopTheObjectOrDeleteItWhenTheirConditionHolds()
        ' Both rules fire before an object is moved, in this order. Ann (sn nna) meets "stay" and
        ' keeps her place. Cid meets "drop" and is deleted, with "gone" written to the entry log.
        ' Bob meets neither and is moved.
        Dim agent = NewAgent(
            New BusinessRule With {.Name = "stay", .ProcessingEvent = enumEvent.DestinationDirectory_BeforeMovingObject,
                .AdditionalCondition = "srcObj.Read(""sn"") = ""nna""", .ProcessingOptions = enumProcessingOptions.StopProcessingCurrentObject},
            New BusinessRule With {.Name = "drop", .ProcessingEvent = enumEvent.DestinationDirectory_BeforeMovingObject,
                .AdditionalCondition = "destObj.Properties(""cn"").Value = ""cid""", .InstructionOptions = enumInstructionOptions.DeleteTargetObject,
                .ReportingOptions = {New ReportingOption With {.ReportKind = enumReportingOptions.AddToEntryLogFile, .Message = "gone"}}})
        ' A fixed path value sends every provisioned person to ou=moved unless a rule intervenes.
        agent.Settings.FieldMapping.Add(New AttributeMapping With {.DestinationField = "path", .SourceValue = "ou=moved," & dst, .MappingType = AttributeMappingBase.MappingTypes.FixedValue})

        Provision(agent, "ann", "bob", "cid")

        ' Ann stays directly under dst, bob is under ou=moved, and cid is under neither.
        Assert.Equal({"ann"}, Names(dst))
        Assert.Equal({"bob"}, Names("ou=moved," & dst))
        Assert.Equal(1, agent.RunHistoryItem.CounterDelete)
        ' The reporting line has the form "Business rule drop (<dn of cid>): gone".
        Assert.Contains(log, Function(l) l.StartsWith("Business rule drop (") AndAlso l.Contains("cn=cid,") AndAlso l.EndsWith("): gone"))
    End Sub

End Class
