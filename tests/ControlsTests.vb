''' <summary>
''' These tests exercise the program's own Windows Forms controls, some on a hidden Form and some
''' without one. The directory tree is connected to ou=src on the shared slapd, expanded down to
''' ou=people, and its selected entry is handed to the list view, which then lists that entry's
''' children. A tri-state node is checked to show that Checked sets StateImageIndex to the
''' CheckState value: Checked gives 1 and Unchecked gives 0. The wizard page collection and the
''' wizard are driven through Add, Insert, Next, Previous, GotoPage and StartItemIndex, while a
''' BoxAnswerer confirms that no message box opened.
''' </summary>
<Collection("ldap")>
Public Class ControlsTests
    Private ReadOnly ldap As LdapServer

    Public Sub New(server As LdapServer)
        ldap = server
    End Sub

    <Fact>
    Public Sub TheTreeExpandsADirectoryAndTheListShowsTheChildrenOfTheSelectedNode()
        ldap.Add("dn: ou=people,ou=src,dc=example,dc=test", "objectClass: organizationalUnit", "ou: people", "",
                 "dn: cn=alice,ou=people,ou=src,dc=example,dc=test", "objectClass: inetOrgPerson", "cn: alice", "sn: a", "",
                 "dn: cn=bob,ou=people,ou=src,dc=example,dc=test", "objectClass: inetOrgPerson", "cn: bob", "sn: b")
        Using window As New Form()
            Dim tree As New DrasaRio.DrasaRio With {.Dock = DockStyle.Left}
            Dim list As New DrasaRio.SYSATROListView With {.Dock = DockStyle.Fill}
            list.Columns.Add("Name")
            window.Controls.AddRange({list, tree})
            window.Show()
            tree.Connect(ldap.Entry("ou=src,dc=example,dc=test"))
            tree.Nodes(0).Expand()
            Dim people = tree.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "ou=people")
            people.Expand()
            Assert.Equal({"cn=alice", "cn=bob"}, people.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t))
            tree.SelectedNode = people
            list.RootDirectoryEntry = tree.SelectedDirectoryEntry
            Assert.Equal(2, list.Count)
            Assert.Equal({"cn=alice", "cn=bob"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t))
        End Using
    End Sub

    <Fact>
    Public Sub SettingCheckedOnATriStateNodeShowsTheStateImageOfItsState()
        Dim node As New Norrivo.Common.TriStateTreeNode With {.CheckState = CheckState.Indeterminate}
        node.Checked = True
        Assert.Equal(CInt(CheckState.Checked), node.StateImageIndex)
        node.Checked = False
        Assert.Equal(CInt(CheckState.Unchecked), node.StateImageIndex)
    End Sub

    <Fact>
    Public Sub TheWizardCollectionRaisesAddedOnceAndPassesOnTheButtonsOfAnInsertedPage()
        Dim pages As New Norrivo.Controls.Windows.Forms.Wizard.WizardPageCollection
        Dim added = 0, nexts = 0
        AddHandler pages.Added, Sub(p) added += 1
        AddHandler pages.NextButtonStateChange, Sub(p, enabled, visible) nexts += 1
        pages.Add(New Norrivo.Controls.Windows.Forms.Wizard.WizardPage)
        Dim inserted As New Norrivo.Controls.Windows.Forms.Wizard.WizardPage
        pages.Insert(0, inserted)
        inserted.ButtonNextEnabled = True
        Assert.Equal(2, added)
        Assert.Equal(1, nexts)
    End Sub

    <Fact>
    Public Sub TheWizardMovesNextOnceAndStaysOnItsPages()
        Using window As New Form()
            Dim wizard As New Norrivo.Controls.Windows.Forms.Wizard.Wizard With {.Dock = DockStyle.Fill}
            For i = 1 To 3
                wizard.Pages.Add(New Norrivo.Controls.Windows.Forms.Wizard.WizardPage With {.Name = "Page" & i, .ButtonNextEnabled = True, .ButtonPreviousEnabled = True})
            Next
            window.Controls.Add(wizard)
            window.Show()
            Dim moves = 0
            AddHandler wizard.OnMoveNext, Sub(p) moves += 1
            Dim boxes As New BoxAnswerer(window)
            ' Next raises OnMoveNext once; Previous raises none, also with the navigator tree shown.
            window.Controls.Find("NextButton", True).OfType(Of Button).Single().PerformClick()
            Assert.Equal(1, wizard.CurrentPageIndex)
            window.Controls.Find("PreviousButton", True).OfType(Of Button).Single().PerformClick()
            Assert.Equal(0, wizard.CurrentPageIndex)
            Assert.Equal(1, moves)
            ' A page index past the last leaves the page; a start index past it starts on the last page.
            wizard.GotoPage(3)
            Assert.Equal(0, wizard.CurrentPageIndex)
            wizard.StartItemIndex = 3
            Assert.Same(wizard.Pages(2), wizard.CurrentPage)
            boxes.Dispose()
            Assert.Equal(0, boxes.Count)
        End Using
    End Sub

End Class
