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

End Class
