''' <summary>
''' Shows a new main window and checks its starting state: visible ribbon, empty definitions list,
''' nothing in the property grid, the untitled file name with an empty path, not dirty and no
''' definitions. The window is then hidden and disposed.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensWithRibbonListGridAndAnUntitledProject()
        Dim window As New LDAPSync()
        window.Show()
        Application.DoEvents()
        Assert.True(window.Controls.Find("SharedRibbon1", True).Single().Visible)
        Assert.Empty(CType(window.Controls.Find("lstvwSynchronisations", True).Single(), ListView).Items)
        Assert.Null(CType(window.Controls.Find("PropertyGrid1", True).Single(), PropertyGrid).SelectedObject)
        Assert.Equal("Untitled LDAPSync Project File", window.FileName)
        Assert.Equal("", window.FilePath)
        Assert.False(window.Dirty)
        Assert.Empty(window.SynchronisationProject.Synchronisations)
        window.Hide()
        window.Dispose()
    End Sub

End Class
