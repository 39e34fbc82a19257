''' <summary>
''' Provisioning and deprovisioning (Agent.SynchronizeDestination, Deprovision) from a source container of the test slapd
''' into a destination container, each test with its own pair of containers.
''' </summary>
<Collection("ldap")>
Public Class ProvisioningTests

    Private ReadOnly ldap As LdapServer
    ''' <summary>
    ''' The eight-character id names this test's own containers under ou=src and ou=dst, so tests
    ''' sharing the one server never see each other's objects.
    ''' </summary>
    Private ReadOnly id As String = "p" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly src As String = "ou=" & id & ",ou=src,dc=example,dc=test"
    Private ReadOnly dst As String = "ou=" & id & ",ou=dst,dc=example,dc=test"
    Private ReadOnly log As New List(Of String)

    Public Sub New(server As LdapServer)
        ldap = server
        ' The constructor runs before each test, so every test starts with its two empty
        ' containers.
        ldap.Add("dn: " & src, "objectClass: organizationalUnit", "ou: " & id, "", "dn: " & dst, "objectClass: organizationalUnit", "ou: " & id)
    End Sub

    Private Sub Person(container As String, cn As String, ParamArray lines As String())
        ' The entry is named cn=<cn> under the container. Extra LDIF lines such as "sn: A" follow
        ' the three fixed ones.
        ldap.Add({"dn: cn=" & cn & "," & container, "objectClass: inetOrgPerson", "cn: " & cn}.Concat(lines).ToArray())
    End Sub

    ''' <summary>A full synchronisation of inetOrgPersons (cn, sn, mail) from src to dst, identified by cn; licensed for 100 objects when commit.</summary>
    Private Function NewAgent(commit As Boolean) As Agent
        ' With CommitChanges False the run writes nothing. The RDN qualifier and attribute name
        ' "cn" make new destination objects named cn=<value>.
        Dim s As New Synchronisation With {.Name = id, .CommitChanges = commit, .SynchronisationType = Synchronisation.enumSynchronisationType.FullSynch,
            .SourceObjectClass = "inetOrgPerson", .DestObjectClass = "inetOrgPerson", .DestObjectCategoryRDNQualifier = "cn", .DestObjectCategoryRDNAttributeName = "cn"}
        ' AuthenticationTypes.None gives a simple bind. Both connections use the same server and
        ' differ only in their root object.
        s.SourceConnection = New SourceDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = src, .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = AuthenticationTypes.None}
        s.DestinationConnection = {New DestinationDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = dst, .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = AuthenticationTypes.None}}
        For Each field In {"cn", "sn", "mail"}
            s.FieldMapping.Add(New AttributeMapping With {.DestinationField = field, .SourceValue = field})
        Next
        ' Source and destination objects are paired by equal cn values.
        s.ObjectUniqueIdentifyingAttributeMapping.Add(New ObjectUniqueIdentifyingAttributeMapping With {.SourceObjectClass = "inetOrgPerson", .DestinationObjectClass = "inetOrgPerson", .SourceValue = "cn", .DestinationField = "cn"})
        Dim agent As New Agent With {.Settings = s, .SynchronisationProject = New SynchronisationProject, .RunHistoryItem = New RunHistoryItem}
        ' objectHandled and MaxObjectsLicensed are shared ProjectFiles fields, so every committing
        ' agent resets the count and sets the cap to 100. A test that wants a lower cap sets it
        ' after this call.
        If commit Then ProjectFiles.objectHandled = 0 : ProjectFiles.MaxObjectsLicensed = 100
        ' Each log line is kept in the test's list, so assertions can check its wording.
        AddHandler agent.NewLogEntry, Sub(text) log.Add(text)
        Return agent
    End Function

    Private Function Sources() As SearchResultCollection
        ' Finds every inetOrgPerson under this test's source container, the input that
        ' SynchronizeDestination takes.
        Return New DirectorySearcher(ldap.Entry(src), "(objectClass=inetOrgPerson)").FindAll()
    End Function

    Private Function Names(container As String) As String()
        ' The names are sorted, so the assertions don't depend on the order the search returns.
        Return New DirectorySearcher(ldap.Entry(container), "(objectClass=inetOrgPerson)").FindAll().Cast(Of SearchResult).Select(Function(r) CStr(r.Properties("cn")(0))).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub CreatesObjects_ThenWritesOnlyChangedAttributes_AndOneFailingObjectIsCounted()
        Person(src, "anna", "sn: A", "mail: a1@x.test", "mail: a2@x.test")
        Person(src, "bert", "sn: B")
        Person(src, "carl", "sn: C")
        ' An organizationalRole already holds the DN cn=carl in dst. The identifying mapping pairs
        ' only inetOrgPersons, so carl's create meets the taken DN: 2 are created and 1 counts as
        ' an error.
        ldap.Add("dn: cn=carl," & dst, "objectClass: organizationalRole", "cn: carl")
        Dim agent = NewAgent(True)
        agent.SynchronizeDestination(Sources())
        Assert.Equal({"anna", "bert"}, Names(dst))
        Assert.Equal(2, agent.RunHistoryItem.CounterCreated)
        Assert.Equal(1, agent.RunHistoryItem.CounterError)
        ' Both values of the multi-valued mail attribute reach the new object.
        Assert.Equal(2, ldap.Entry("cn=anna," & dst).Properties("mail").Count)

        ' Only anna's sn changes at the source before a second agent runs over all three objects.
        Using anna = ldap.Entry("cn=anna," & src)
            anna.Properties("sn").Value = "A2"
            anna.CommitChanges()
        End Using
        log.Clear()
        agent = NewAgent(True)
        agent.SynchronizeDestination(Sources())
        Assert.Equal("A2", ldap.Entry("cn=anna," & dst).Properties("sn").Value)
        Assert.Equal(0, agent.RunHistoryItem.CounterCreated)
        Assert.Equal(1, agent.RunHistoryItem.CounterChanged)
        ' Exactly one log line mentions anna and contains " = ". So the unchanged mail values and
        ' bert are not written again.
        Assert.Single(log, Function(l) l.Contains("cn=anna") AndAlso l.Contains(" = "))
        ' The counter is 2 here, matching anna and bert in dst.
        Assert.Equal(2, agent.RunHistoryItem.DestinationObjectCounter)
    End Sub

    <Fact>
    Public Sub ADeltaRunNamesTheObjectByItsFirstCnAndStoresTheTimeMarker()
        Person(src, "otto", "sn: O")
        Dim agent = NewAgent(True)
        With agent.Settings
            .SynchronisationType = Synchronisation.enumSynchronisationType.DeltaSynch
            .ObjectDeltaSynchronizationFieldName = "whenChanged" : .DestSynchInfoField = ""
        End With
        Dim lastRun As New Date(2000, 12, 31)
        ' The previous run's time is kept in HighestCommitedUSN as a date string. After this run,
        ' CDate must parse a later date back from it.
        agent.RunHistoryItem.HighestCommitedUSN = lastRun.ToString
        ' Calls the per-object step directly for the first source result, with the dst container
        ' entry and the first destination connection.
        agent.SynchronizeSourceToTarget(Sources()(0), Nothing, ldap.Entry(dst), agent.Settings.DestinationConnection(0))
        Assert.Equal("otto", ldap.Entry("cn=otto," & dst).Properties("cn").Value)
        ' A multi-valued naming attribute names the object by its first value.
        Assert.Equal("otto", agent.EscapeRDN(New Object() {"otto", "Otto O"}))
        Assert.True(CDate(agent.RunHistoryItem.HighestCommitedUSN) > lastRun)
    End Sub

    <Fact>
    Public Sub PathMappingMovesTheObjectAfterBeforeMovingObject()
        Person(src, "dora", "sn: D")
        ldap.Add("dn: ou=moved," & dst, "objectClass: organizationalUnit", "ou: moved")
        Dim events As New List(Of enumEvent)
        Dim agent = NewAgent(True)
        ' The first run creates dora in dst. The path mapping is added only afterwards, so the
        ' second run finds her and moves her rather than creating her.
        agent.SynchronizeDestination(Sources())
        ' A FixedValue mapping on the destination field "path" gives the container DN that the
        ' object must end up in.
        agent.Settings.FieldMapping.Add(New AttributeMapping With {.DestinationField = "path", .SourceValue = "ou=moved," & dst, .MappingType = AttributeMappingBase.MappingTypes.FixedValue})
        ' The handler matches GlobalEvent's signature with its ByRef parameters and records only
        ' the event kind. Since it is added after the first run, only the move run's events are
        ' counted.
        AddHandler agent.GlobalEvent, Sub(e As enumEvent, m As String, ByRef s As Synchronisation, ByRef so As DirectoryEntry, ByRef d As DirectoryEntry, ByRef c As DirectoryConnection, a As String, o As Object, ByRef n As Object, ByRef p As enumProcessingOptions) events.Add(e)
        agent.SynchronizeDestination(Sources())
        Assert.Equal({"dora"}, Names("ou=moved," & dst))
        ' Assert.Single requires exactly one event in the second run, and it must be
        ' BeforeMovingObject.
        Assert.Equal(enumEvent.DestinationDirectory_BeforeMovingObject, Assert.Single(events))
        Assert.Equal(1, agent.RunHistoryItem.CounterChanged)
    End Sub

    <Fact>
    Public Sub UniquenessConflictRefusesTheObject()
        Person(dst, "other", "sn: O", "mail: taken@x.test")
        Person(src, "emil", "sn: E", "mail: taken@x.test")
        Person(src, "fritz", "sn: F", "mail: free@x.test")
        Dim agent = NewAgent(True)
        agent.Settings.DestinationConnection(0).Partition = dst
        With agent.Settings.FieldMapping("mail")
            ' emil's mail is already held in dst, so emil is refused and counted as one conflict,
            ' while fritz with a free value is created.
            .UniquenessOfAttributeValue = AttributeMapping.enumOverallSingularity.UniqueInDestinationAndReplicate
            .UniquenessToBeCheckedInFields = {"mail"}
        End With
        agent.SynchronizeDestination(Sources())
        Assert.Equal({"fritz", "other"}, Names(dst))
        Assert.Equal(1, agent.RunHistoryItem.CounterUniquenessConflicts)
    End Sub

    <Fact>
    Public Sub TestRunAndLicenceCapChangeNothingMore()
        Person(src, "gina", "sn: G")
        Person(src, "hans", "sn: H")
        Dim agent = NewAgent(False)
        ' A test run leaves dst empty yet counts both objects as created and logs what it would
        ' create.
        agent.SynchronizeDestination(Sources())
        Assert.Empty(Names(dst))
        Assert.Equal(2, agent.RunHistoryItem.CounterCreated)
        Assert.Contains(log, Function(l) l.StartsWith("Test run, would create cn=gina"))

        agent = NewAgent(True)
        ' The cap drops to 1 after NewAgent has set it to 100. One object is created, then the
        ' agent switches CommitChanges off.
        ProjectFiles.MaxObjectsLicensed = 1
        agent.SynchronizeDestination(Sources())
        Assert.Single(Names(dst))
        Assert.False(agent.Settings.CommitChanges)
    End Sub

    <Fact>
    Public Sub DeprovisionDeletesObjectsWhoseSourceIsGoneOrExcluded_WithinTheLimit()
        For Each cn In {"ida", "jan", "kai", "lea"}
            Person(src, cn, "sn: X")
        Next
        NewAgent(True).SynchronizeDestination(Sources())
        ' Removing ida and jan at the source leaves their destination copies without a source.
        ldap.Entry("cn=ida," & src).DeleteTree()
        ldap.Entry("cn=jan," & src).DeleteTree()
        Dim agent = NewAgent(True)
        ' kai is matched by this DN prefix. With ida and jan gone, the log reports 3 of the 4
        ' destination objects as redundant.
        agent.Settings.excludeDNList = {"cn=kai,"}
        ' Half of the 4 destination objects allows 2 deletions, one fewer than the 3 redundant
        ' ones, so one of them stays beside lea.
        agent.Settings.LimitDeletionPercentage = 0.5
        agent.Deprovision()
        Assert.Equal(2, agent.RunHistoryItem.CounterDelete)
        Assert.Equal(2, Names(dst).Length)
        Assert.Contains("lea", Names(dst))
        Assert.Contains(log, Function(l) l.StartsWith("3 of 4 objects are redundant"))
    End Sub

End Class
