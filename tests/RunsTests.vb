''' <summary>
''' Runs from the main window and the /RUN command line.
''' </summary>
<Collection("ldap")>
Public Class RunsTests
    ''' <summary>
    ''' The single server shared through the "ldap" collection; these definitions use its root src
    ''' and dst containers.
    ''' </summary>
    Private ReadOnly ldap As LdapServer

    Public Sub New(server As LdapServer)
        ldap = server
    End Sub

    ''' <summary>Two delta definitions of inetOrgPersons from ou=src to ou=dst: "On" is enabled, "Off" is not.</summary>
    Private Function TwoDefinitions(folder As String) As SynchronisationProject
        Dim project As New SynchronisationProject
        For Each name In {"On", "Off"}
            ' Enabled is True only for "On". LogFilePath is the folder passed in, so log files
            ' land there. No SynchronisationType is set here, and the log later names FullSynch.
            project.Synchronisations.Add(New Synchronisation With {.Name = name, .Enabled = name = "On", .LogFilePath = folder, .SourceObjectClass = "inetOrgPerson",
                .SourceConnection = New SourceDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = "ou=src,dc=example,dc=test",
                    .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = DirectoryServices.AuthenticationTypes.None},
                .DestinationConnection = {New DestinationDirectoryConnection With {.DirectoryServer = ldap.Host, .ConnectionRootObject = "ou=dst,dc=example,dc=test",
                    .User = LdapServer.Admin, .Password = LdapServer.Password, .BindingOptions = DirectoryServices.AuthenticationTypes.None}}})
        Next
        Return project
    End Function

    <Fact>
    Public Sub TheCommandLineRunsTheEnabledDefinitionsAsForcedAndSavesTheirHistory()
        ' The project file and the run's log files share this folder, which is deleted at the end.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ldapsync-cmd-" & Guid.NewGuid().ToString("N"))).FullName
        Dim file = Path.Combine(folder, "project.adsp")
        ProjectFiles.SaveProject(file, TwoDefinitions(folder))

        ' The README's command line: LDAPSync.exe /RUN "project file" F
        Using program = Process.Start(New ProcessStartInfo("mono", """" & New Uri(GetType(LDAPSync).Assembly.CodeBase).LocalPath & """ /RUN """ & file & """ F") With {.UseShellExecute = False})
            Assert.True(program.WaitForExit(120000))
        End Using

        ' The source search stops at a hidden string, so the run ends as a critical error.
        Dim entry = ProjectFiles.LoadProject(file).RunHistory.Single()
        Assert.Equal({"On", "CriticalError"}, {entry.SynchronisationID, entry.RunStatus.ToString})
        ' The entry's LogFilePath leads to the log file, whose header names the synchronisation
        ' type.
        Assert.Contains(" - Synchronisationstyp: FullSynch", System.IO.File.ReadAllText(entry.LogFilePath))
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub RunAllRunsTheEnabledDefinitionsInTheLogWindowAndListsTheirHistory()
        ' The folder is not created here; the run writes its log files into it.
        Dim folder = Path.Combine(Path.GetTempPath(), "ldapsync-runs-" & Guid.NewGuid().ToString("N"))
        Dim project = TwoDefinitions(folder)
        Using form As New LDAPSync
            form.SynchronisationProject = project
            ' The False argument appears as CommitChanges False in the history entry.
            form.Run(False)

            ' The source search stops at a hidden string, so the run ends as a critical error.
            Dim entry = project.RunHistory.Single()
            Assert.Equal({"On", "CriticalError", "False"}, {entry.SynchronisationID, entry.RunStatus.ToString, entry.CommitChanges.ToString})
            Assert.Contains("Critical error, the run ends", File.ReadAllText(entry.LogFilePath))
            ' Column 10 of the rebuilt history list shows the entry's log file path.
            Assert.Equal(entry.LogFilePath, CType(form.Controls.Find("lstvwRunHistory", True).Single(), ListView).Items.Cast(Of ListViewItem).Single().SubItems(10).Text)
            Assert.True(form.Dirty)
            ' The run leaves a SynchronisationLog window open with the run finished. It is closed
            ' so it doesn't stay in Application.OpenForms for later tests.
            Dim log = Application.OpenForms.OfType(Of SynchronisationLog).Single()
            Assert.Equal({"False", "FinishedWithErrors", entry.LogFilePath}, {log.SynchRunning.ToString, log.Status.ToString, log.Controls.Find("lnkLogFile", True).Single().Text})
            log.Close()
        End Using
        Directory.Delete(folder, True)
    End Sub

End Class
