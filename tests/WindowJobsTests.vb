''' <summary>
''' Tests main-window jobs that need no directory server: the HTML configuration report, an add-in
''' compiled from the README, the run-history buttons, and New when saving fails. Controls are
''' looked up by name across the whole control tree with Controls.Find. Where the form raises
''' message boxes, a BoxAnswerer answers them, and it is disposed before the form.
''' </summary>
Public Class WindowJobsTests

    <Fact>
    Public Sub ConfigurationReportListsBothDefinitionsWithoutPasswords()
        ' The report is written into project.Path as "<project name>_Configuration.html", so the
        ' folder must exist first.
        Dim project As New SynchronisationProject With {.Name = "Report Test", .Description = "Two definitions", .Path = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName}
        For Each n As String In {"First", "Second"}
            ' Every password contains "Secret", so the DoesNotContain check below catches any of
            ' them reaching the report.
            Dim s As New Synchronisation With {.Name = n, .MailPassword = "MailSecret",
                .SourceConnection = New SourceDirectoryConnection With {.DirectoryServer = "127.0.0.1", .User = "cn=reader", .Password = "SourceSecret"},
                .DestinationConnection = {New DestinationDirectoryConnection With {.User = "cn=writer", .Password = "DestSecret"}},
                .BusinessRules = {New BusinessRule With {.Name = n & "Rule"}}}
            s.FieldMapping.Add(New AttributeMapping With {.DestinationField = n & "Field", .SourceValue = "mail"})
            project.Synchronisations.Add(s)
        Next
        Dim file As String = LDAPSync.CreateConfigurationReport(project)
        Assert.Equal(Path.Combine(project.Path, "Report Test_Configuration.html"), file)
        Dim html As String = IO.File.ReadAllText(file)
        ' Contains is case-sensitive, so "firstfield" requires the report to show the destination
        ' field "FirstField" in lower case.
        For Each part As String In {"Report Test", "Two definitions", "<h2>First</h2>", "<h2>Second</h2>", "7. Object Mapping and Attribute Flow", "AttributeFlowRules", "firstfield", "SecondRule", " Source Connection", "cn=reader", " Destination Connection", "cn=writer"}
            Assert.Contains(part, html)
        Next
        Assert.DoesNotContain("Secret", html)
        Assert.DoesNotContain("no synchronisation definitions", html)
        Directory.Delete(project.Path, True)
    End Sub

    <Fact>
    Public Sub ConfigurationReportOfAnEmptyProjectSaysSo()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))).FullName
        ' A project with no definitions still gets a report, holding this sentence instead of the
        ' definition sections.
        Assert.Contains("This project contains no synchronisation definitions.", IO.File.ReadAllText(LDAPSync.CreateConfigurationReport(New SynchronisationProject With {.Path = folder})))
        Directory.Delete(folder, True)
    End Sub

    ' The README's add-in example, built beside the program and loaded by the window's Load.
    Private Shared Function ReadmeAddIn() As String
        Dim folder As New DirectoryInfo(Path.GetDirectoryName(New Uri(GetType(WindowJobsTests).Assembly.CodeBase).LocalPath))
        ' Walks up from the test assembly's folder to the first folder holding README.md.
        Do Until System.IO.File.Exists(Path.Combine(folder.FullName, "README.md"))
            folder = folder.Parent
        Loop
        Dim readme = System.IO.File.ReadAllText(Path.Combine(folder.FullName, "README.md"))
        ' Takes the first ```vb block after the "## Writing an add-in" heading. The 5 skips
        ' "```vb", and the code runs up to the next ```.
        Return readme.Substring(readme.IndexOf("```vb", readme.IndexOf("## Writing an add-in")) + 5).Split({"```"}, StringSplitOptions.None)(0)
    End Function

    <Fact>
    Public Sub AddInFromTheProgramFolderAddsAWorkingMenuEntry()
        Dim name As String = "ToggleAddIn" & Guid.NewGuid.ToString("N")
        ' A GUID in the name gives each run its own DLL in the program folder, where the window's
        ' Load picks it up.
        Dim dll As String = Path.Combine(Path.GetDirectoryName(GetType(LDAPSync).Assembly.Location), name & ".dll")
        Dim refs = {GetType(Object), GetType(Uri), GetType(Form), GetType(LDAPSync), GetType(ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem), GetType(Microsoft.VisualBasic.Interaction)}.Select(Function(t) MetadataReference.CreateFromFile(t.Assembly.Location))
        ' System and Microsoft.VisualBasic are imported globally, so the README code compiles as
        ' it stands.
        Dim built = VisualBasicCompilation.Create(name, {VisualBasicSyntaxTree.ParseText(ReadmeAddIn())}, refs, New VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary, globalImports:=GlobalImport.Parse("System", "Microsoft.VisualBasic"))).Emit(dll)
        Assert.True(built.Success, String.Join(vbLf, built.Diagnostics))
        Dim window As New LDAPSync()
        Try
            ' Showing the window and pumping messages runs Load, which loads the add-in and adds
            ' its menu entry.
            window.Show()
            Application.DoEvents()
            Dim entry = window.AddInMenu.OfType(Of ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem).First(Function(i) i.Text = "Enable/disable selected definition")
            Dim project As New SynchronisationProject
            project.Synchronisations.Add(New Synchronisation)
            window.SynchronisationProject = project
            Dim synch As Synchronisation = window.CurrentSynchronisation
            Dim enabled As Boolean = synch.Enabled
            ' Dirty is cleared first, so the later assertion shows that the add-in's click set it.
            window.Dirty = False
            ' Reads the item's non-public ClickEvent delegate and invokes it, running the add-in's
            ' handler as a click would.
            CType(GetType(ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem).GetField("ClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(entry), EventHandler).Invoke(entry, EventArgs.Empty)
            Assert.NotEqual(enabled, synch.Enabled)
            Assert.True(window.Dirty)
        Finally
            window.Dispose()
            IO.File.Delete(dll)
        End Try
    End Sub

    <Fact>
    Public Sub HistoryButtonsAreDisabledWhenTheListIsEmptiedOrRebuilt()
        Using form As New LDAPSync
            form.Show()
            Dim project As New SynchronisationProject
            project.RunHistory.Add(New RunHistoryItem)
            project.RunHistory.Add(New RunHistoryItem)
            form.SynchronisationProject = project
            ' Sets Collapsed to False by late binding, so the history list and its buttons are
            ' shown.
            CallByName(form.Controls.Find("grpHistory", True).Single(), "Collapsed", CallType.Let, False)
            Dim list = CType(form.Controls.Find("lstvwRunHistory", True).Single(), ListView)
            Dim buttons = {"btnDetails", "btnOpenLog", "btnDelete", "btnDeleteHistory"}.Select(Function(n) CType(form.Controls.Find(n, True).Single(), Button)).ToArray()
            ' Answers Yes to the confirmation for deleting the whole history.
            Dim yes As New BoxAnswerer(form, DialogResult.Yes)
            list.Items(0).Selected = True
            Assert.True(buttons.All(Function(b) b.Enabled))
            ' buttons(3) is btnDeleteHistory. After emptying the history, every button must be
            ' disabled.
            buttons(3).PerformClick()
            Assert.Empty(project.RunHistory)
            Assert.False(buttons.Any(Function(b) b.Enabled))
            ' A run rebuilds the list (UpdateRunHistory) with no row selected.
            project.RunHistory.Add(New RunHistoryItem)
            form.UpdateRunHistory()
            list.Items(0).Selected = True
            ' Rebuilding the list after a row was selected must leave all four buttons disabled
            ' again.
            form.UpdateRunHistory()
            Assert.False(buttons.Any(Function(b) b.Enabled))
            yes.Dispose()
        End Using
    End Sub

    Private Shared Function Buttons(c As Control) As IEnumerable(Of Button)
        ' Recursive, so the result includes buttons at every depth of the control tree, including
        ' those inside the ribbon's containers.
        Return c.Controls.OfType(Of Button).Concat(c.Controls.Cast(Of Control).SelectMany(AddressOf Buttons))
    End Function

    <Fact>
    Public Sub NewProjectKeepsTheChangedProjectOpenWhenSavingItFails()
        Using form As New LDAPSync
            form.Show()
            Dim project As New SynchronisationProject With {.Name = "Unsaved"}
            form.SynchronisationProject = project
            ' The GUID folder is never created, so saving to this path fails.
            form.FilePath = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"), "project.adsp")
            form.Dirty = True
            Dim yes As New BoxAnswerer(form, DialogResult.Yes)
            ' Yes to "save the changes?", then the save fails in the missing folder.
            Buttons(form).First(Function(b) b.Text = "New" & vbLf & "sync project").PerformClick()
            Assert.Same(project, form.SynchronisationProject)
            Assert.True(form.Dirty)
            yes.Dispose()
        End Using
    End Sub

End Class
