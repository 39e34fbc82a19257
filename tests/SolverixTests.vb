''' <summary>
''' Checks three shared parts of the application shell: the recent-documents list, the control panel
''' and the licence. The recent list is first emptied, and its cap is set to 3. Adding a, b, c, A, d
''' then gives [a], [b,a], [c,b,a], then [A,c,b], because A replaces a regardless of case and moves
''' to the front. Adding d gives [d,A,c,b], trimmed to [d,A,c]. Selecting "Application
''' Personalization" in the control panel's list puts the settings applet into its panel, and the
''' licence with no objects is neither licensed nor valid.
''' </summary>
Public Class SolverixTests

    <Fact>
    Public Sub RecentDocumentsAreNewestFirstOnceEachAndTrimmedToTheMax()
        For Each file In RecentDocuments.ToList()
            RecentDocuments.Remove(file)
        Next
        Customization.MaxRecentDocuments = 3
        For Each file In {"a.adsp", "b.adsp", "c.adsp", "A.adsp", "d.adsp"}
            RecentDocuments.Add(file)
        Next
        Assert.Equal({"d.adsp", "A.adsp", "c.adsp"}, RecentDocuments)
        RecentDocuments.Remove("c.adsp")
        Assert.Equal({"d.adsp", "A.adsp"}, RecentDocuments)
    End Sub

    <Fact>
    Public Sub ControlPanelListsAndHostsTheGeneralSettingsApplet()
        Using cp As New SOLVERIX.GUI.Forms.ControlPanel
            Dim list = cp.Controls.OfType(Of ListBox)().Single()
            list.SelectedItem = "Application Personalization"
            Assert.Equal("Application Personalization", list.SelectedItem)
            Assert.IsType(Of SOLVERIXAppletGeneralSettings.AppletSettings)(cp.Controls.OfType(Of Panel)().Single().Controls(0))
        End Using
    End Sub

    <Fact>
    Public Sub TheApplicationLicenseIsUnlicensedWithNoObjects()
        Dim license = ApplicationLicense()
        Assert.NotEqual(SOLVERIX.Core.Licensing.LicenseState.Licensed, license.LicenseState)
        Assert.False(license.IsLicenseValid)
        Assert.Equal(0, license.ValidObjectsCount)
    End Sub

End Class
