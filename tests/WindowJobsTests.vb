Imports System.IO
Imports Microsoft.CodeAnalysis
Imports Microsoft.CodeAnalysis.VisualBasic
Imports Xunit

Public Class WindowJobsTests

    <Fact>
    Public Sub ConfigurationReportListsBothDefinitionsWithoutPasswords()
        Dim project As New SynchronisationProject With {.Name = "Report Test", .Description = "Two definitions", .Path = Path.GetTempPath()}
        For Each n As String In {"First", "Second"}
            Dim s As New Synchronisation With {.Name = n, .MailPassword = "MailSecret",
                .SourceConnection = New SourceDirectoryConnection With {.DirectoryServer = "127.0.0.1", .User = "cn=reader", .Password = "SourceSecret"},
                .DestinationConnection = {New DestinationDirectoryConnection With {.User = "cn=writer", .Password = "DestSecret"}},
                .BusinessRules = {New BusinessRule With {.Name = n & "Rule"}}}
            s.FieldMapping.Add(New AttributeMapping With {.DestinationField = n & "Field", .SourceValue = "mail"})
            project.Synchronisations.Add(s)
        Next
        Dim file As String = LDAPSync.CreateConfigurationReport(project)
        Assert.Equal(Path.Combine(Path.GetTempPath(), "Report Test_Configuration.html"), file)
        Dim html As String = IO.File.ReadAllText(file)
        For Each part As String In {"Report Test", "Two definitions", "<h2>First</h2>", "<h2>Second</h2>", "7. Object Mapping and Attribute Flow", "AttributeFlowRules", "firstfield", "SecondRule", " Source Connection", "cn=reader", " Destination Connection", "cn=writer"}
            Assert.Contains(part, html)
        Next
        Assert.DoesNotContain("Secret", html)
        Assert.DoesNotContain("no synchronisation definitions", html)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ConfigurationReportOfAnEmptyProjectSaysSo()
        Dim file As String = LDAPSync.CreateConfigurationReport(New SynchronisationProject With {.Path = Path.GetTempPath()})
        Assert.Contains("This project contains no synchronisation definitions.", IO.File.ReadAllText(file))
        IO.File.Delete(file)
    End Sub

    ' The README's add-in example, built beside the program and loaded by the window's Load.
    Private Const ReadmeAddIn As String = "
Public Class ToggleAddIn
    Implements AddInBase

    Public ReadOnly Property Name As String = ""Enable/disable selected definition"" Implements AddInBase.Name
    Public ReadOnly Property Version As New Version(1, 0) Implements AddInBase.Version

    Public Sub Init(GUI As LDAPSync) Implements AddInBase.Init
        Dim item As New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem With {.Text = Name}
        AddHandler item.Click, Sub()
                                   If GUI.CurrentSynchronisation Is Nothing Then Return
                                   GUI.CurrentSynchronisation.Enabled = Not GUI.CurrentSynchronisation.Enabled
                                   GUI.CurrentSynchronisation = GUI.CurrentSynchronisation
                                   GUI.Dirty = True
                               End Sub
        GUI.AddInMenu.Add(item)
    End Sub
End Class"

    <Fact>
    Public Sub AddInFromTheProgramFolderAddsAWorkingMenuEntry()
        Dim dll As String = Path.Combine(Path.GetDirectoryName(GetType(LDAPSync).Assembly.Location), "ToggleAddIn.dll")
        Dim refs = {GetType(Object), GetType(Uri), GetType(Form), GetType(LDAPSync), GetType(ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem), GetType(Microsoft.VisualBasic.Interaction)}.Select(Function(t) MetadataReference.CreateFromFile(t.Assembly.Location))
        Dim built = VisualBasicCompilation.Create("ToggleAddIn", {VisualBasicSyntaxTree.ParseText(ReadmeAddIn)}, refs, New VisualBasicCompilationOptions(OutputKind.DynamicallyLinkedLibrary, globalImports:=GlobalImport.Parse("System", "Microsoft.VisualBasic"))).Emit(dll)
        Assert.True(built.Success, String.Join(vbLf, built.Diagnostics))
        Dim window As New LDAPSync()
        Try
            window.Show()
            Application.DoEvents()
            Dim entry = window.AddInMenu.OfType(Of ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem).Single(Function(i) i.Text = "Enable/disable selected definition")
            Dim project As New SynchronisationProject
            project.Synchronisations.Add(New Synchronisation)
            window.SynchronisationProject = project
            Dim synch As Synchronisation = window.CurrentSynchronisation
            Dim enabled As Boolean = synch.Enabled
            window.Dirty = False
            CType(GetType(ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem).GetField("ClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(entry), EventHandler).Invoke(entry, EventArgs.Empty)
            Assert.NotEqual(enabled, synch.Enabled)
            Assert.True(window.Dirty)
        Finally
            window.Dispose()
            IO.File.Delete(dll)
        End Try
    End Sub

End Class
