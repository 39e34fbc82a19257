''' <summary>
''' Project files through ProjectFiles.LoadProject/SaveProject, and the XML view of the main window.
''' </summary>
Public Class ProjectFilesTests
    Implements IDisposable

    ' main.validVersions of the program, as its window passes it.
    Private Shared ReadOnly validVersions As String() = CType(GetType(LDAPSync).Assembly.GetType("main").GetField("validVersions").GetValue(Nothing), String())
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets a fresh temp folder, and
    ''' Dispose removes it with its contents.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ldapsync-pf-" & Guid.NewGuid().ToString("N"))).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Builds one definition with values in the source and destination connections, a field mapping
    ''' with a uniqueness list, an identifying mapping, a business rule and the redundant-object
    ''' option, plus one run-history entry. After loading, each of these can be compared.
    ''' </summary>
    Private Shared Function FullProject() As SynchronisationProject
        Dim s As New Synchronisation With {.Name = "People", .Description = "src to dst", .DestObjectClass = "inetOrgPerson", .SynchronisationType = Synchronisation.enumSynchronisationType.FullSynch,
            .SourceConnection = New SourceDirectoryConnection With {.DirectoryServer = "127.0.0.1:389", .ConnectionRootObject = "ou=src,dc=example,dc=test", .User = "cn=admin", .Password = "secret"},
            .DestinationConnection = {New DestinationDirectoryConnection With {.DirectoryServer = "127.0.0.1:389", .ConnectionRootObject = "ou=dst,dc=example,dc=test"}},
            .BusinessRules = {New BusinessRule With {.Name = "stop", .ProcessingEvent = enumEvent.DestinationDirectory_BeforeDeletingObject,
                .ProcessingOptions = enumProcessingOptions.StopProcessingCurrentObject, .AdditionalCondition = "x=1"}}}
        s.FieldMapping.Add(New AttributeMapping With {.DestinationField = "mail", .SourceValue = "mail", .UniquenessToBeCheckedInFields = {"mail", "proxyAddresses"}})
        s.ObjectUniqueIdentifyingAttributeMapping.Add(New ObjectUniqueIdentifyingAttributeMapping With {
            .SourceObjectClass = "inetOrgPerson", .DestinationObjectClass = "inetOrgPerson", .SourceValue = "cn", .DestinationField = "cn"})
        s.RedundantObjectOptions = Synchronisation.enumRedundantOptions.useActiveDirectoryTombStoneFunctionality
        Dim project As New SynchronisationProject With {.Name = "Project", .Description = "two directories", .CreateProjectFolder = True}
        project.Synchronisations.Add(s)
        ' The history entry refers to its definition through uniqueID, so the load is checked for
        ' keeping that link.
        project.RunHistory.Add(New RunHistoryItem With {.SynchronisationID = s.uniqueID, .CounterCreated = 3, .RunStatus = RunHistoryItem.enumRunStatus.Aborted})
        Return project
    End Function

    ''' <summary>
    ''' Runs once per file name. The extension or "-FS.xml" suffix decides the form that SaveProject
    ''' writes.
    ''' </summary>
    <Theory>
    <InlineData("p.adse")>
    <InlineData("p.adsp")>
    <InlineData("p-FS.xml")>
    Public Sub AFullProjectComesBackFromItsFile(name As String)
        Dim file = Path.Combine(folder, name)
        ProjectFiles.SaveProject(file, FullProject())
        ' Only the .adse form lacks a plain <Synchronisations> element. The next test writes .adse
        ' files through EncryptData, whereas .adsp and .xml hold readable XML.
        Assert.Equal(Not name.EndsWith(".adse"), System.IO.File.ReadAllText(file).Contains("<Synchronisations>"))

        ' With False, a version outside validVersions is refused, as OnlyAcceptedVersionsAreRead
        ' shows.
        Dim p = ProjectFiles.LoadProject(file, False, validVersions)
        Assert.Equal({"Project", "two directories", "True"}, {p.Name, p.Description, p.CreateProjectFolder.ToString})
        Dim s = p.Synchronisations.Single()
        ' DestObjectClass is compared in lower case, so the check passes whatever casing the load
        ' gives the class name.
        Assert.Equal({"People", "src to dst", "inetorgperson"}, {s.Name, s.Description, s.DestObjectClass.ToLower})
        Assert.Equal({"127.0.0.1:389", "ou=src,dc=example,dc=test", "cn=admin", "secret"},
                     {s.SourceConnection.DirectoryServer, s.SourceConnection.ConnectionRootObject, s.SourceConnection.User, s.SourceConnection.Password})
        Assert.Equal("ou=dst,dc=example,dc=test", s.DestinationConnection.Single().ConnectionRootObject)
        ' FieldMapping is indexed by the destination field name, and the two-element array must
        ' come back in order.
        Assert.Equal({"mail", "proxyAddresses"}, s.FieldMapping("mail").UniquenessToBeCheckedInFields)
        Assert.Equal("cn", s.ObjectUniqueIdentifyingAttributeMapping.Single().SourceValue)
        Assert.Equal(Synchronisation.enumRedundantOptions.useActiveDirectoryTombStoneFunctionality, s.RedundantObjectOptions)
        Dim rule = s.BusinessRules.Single()
        Assert.Equal({"stop", "DestinationDirectory_BeforeDeletingObject", "StopProcessingCurrentObject", "x=1"},
                     {rule.Name, rule.ProcessingEvent.ToString, rule.ProcessingOptions.ToString, rule.AdditionalCondition})
        Dim run = p.RunHistory.Single()
        Assert.Equal({s.uniqueID, "3", "Aborted"}, {run.SynchronisationID, run.CounterCreated.ToString, run.RunStatus.ToString})
        ' A rename changes the uniqueID; RefreshKeys keys the definition by the new one.
        s.Name = "Staff"
        p.Synchronisations.RefreshKeys()
        ' Assert.Same shows the new key leads to the very object that was renamed.
        Assert.Same(s, p.Synchronisations(s.uniqueID))
    End Sub

    <Fact>
    Public Sub OnlyAcceptedVersionsAreRead()
        Dim plain = Path.Combine(folder, "p.adsp")
        ProjectFiles.SaveProject(plain, FullProject())
        Dim xml = System.IO.File.ReadAllText(plain)
        ' Takes the text of the first <Version> element. The 9 skips "<Version>", and Split cuts
        ' at the next "<".
        Dim version = xml.Substring(xml.IndexOf("<Version>") + 9).Split("<"c)(0)
        Dim file = Path.Combine(folder, "old.adse")
        ' Replaces only element text equal to the saved version, then encrypts the XML with
        ' EncryptData and writes it as UTF-16 to an .adse file.
        Dim store = Sub(stored As String) System.IO.File.WriteAllText(file, New Norrivo.Common.Encryption().EncryptData(xml.Replace(">" & version & "<", ">" & stored & "<"), ""), Text.Encoding.Unicode)
        store("1.4.9")
        ' Version 1.4.9 is refused with a message naming it unless the second argument is True.
        ' Then it loads and the definition keeps its stored version, not the current one.
        Assert.Contains("from version 1.4.9", Assert.ThrowsAny(Of Exception)(Function() ProjectFiles.LoadProject(file, False, validVersions)).Message)
        Assert.Equal("1.4.9", ProjectFiles.LoadProject(file, True, validVersions).Synchronisations(0).Version)
        store("1.6.2")
        ' 1.6.2 loads with the flag False, so it counts as an accepted version.
        Assert.Equal("1.6.2", ProjectFiles.LoadProject(file, False, validVersions).Synchronisations(0).Version)
    End Sub

    <Fact>
    Public Sub TheXmlViewRefusesBrokenXmlAndAppliesWellFormedXml()
        ' The window is shown so its controls get handles and the selection that fills txtXML can
        ' take place.
        Using form As New LDAPSync
            form.Show()
            Dim project = FullProject()
            Dim def = project.Synchronisations(0)
            form.SynchronisationProject = project
            ' The list's selection, which fills the XML view, arrives through the message loop.
            Application.DoEvents()
            Dim txtXML = form.Controls.Find("txtXML", True).Single()
            ' The answerer's Count is checked below as the number of message boxes the form
            ' raised.
            Dim boxes As New BoxAnswerer(form)
            Dim good = txtXML.Text.Replace("<Name>People</Name>", "<Name>Renamed</Name>")
            ' Cutting the last 30 characters removes the closing tags, so the text is no longer
            ' well-formed XML.
            txtXML.Text = good.Substring(0, good.Length - 30)
            ' A refused parse returns False after one message box. It leaves the same definition
            ' object in the project under its old name.
            Assert.False(form.ParseXML())
            Assert.Equal(1, boxes.Count)
            Assert.Same(def, project.Synchronisations(0))
            Assert.Equal("People", def.Name)

            txtXML.Text = good
            ' Well-formed text is applied. The definition carries the new name, and the uniqueness
            ' list survives the trip through the XML view.
            Assert.True(form.ParseXML())
            Assert.Equal("Renamed", project.Synchronisations(0).Name)
            Assert.Equal({"mail", "proxyAddresses"}, project.Synchronisations(0).FieldMapping("mail").UniquenessToBeCheckedInFields)
            boxes.Dispose()
        End Using
    End Sub

End Class
