''' <summary>The connection editor (DNSelectorForm) and the LDAP Browser dialog, shown under Xvfb.</summary>
Public Class ConnectionsTests

    ''' <summary>
    ''' Searches the whole control tree and takes the first control with that name. A name that is
    ''' not found throws on the (0) index.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Opens the wizard on a connection, edits server, binding and type, and presses the given button on its last page.</summary>
    Private Shared Function Edit(con As DirectoryConnection, button As String) As DialogResult
        Using f As New DNSelectorForm()
            f.DirectoryConnection = con
            ' The form is shown so that its pages and controls exist before they are looked up and
            ' edited.
            f.Show()
            ' Changes the server from the test's :1 to :2, so any write-back shows in
            ' DirectoryServer.
            Ctl(Of TextBox)(f, "txtServer").Text = "127.0.0.1:2"
            Ctl(Of ComboBox)(f, "lstBindingOptions").Text = f.GetAuthentificationString(AuthenticationTypes.None)
            Ctl(Of ComboBox)(f, "lstDirectoryTypes").Text = f.GetDirectoryType(DirectoryConnection.enumDirectoryType.OpenLDAP)
            ' Two Next clicks reach the last page, where the given button is pressed.
            Ctl(Of Button)(f, "NextButton").PerformClick()
            Ctl(Of Button)(f, "NextButton").PerformClick()
            Ctl(Of Button)(f, button).PerformClick()
            ' Gives the result that the pressed button left on the form.
            Return f.DialogResult
        End Using
    End Function

    <Fact>
    Public Sub FinishWritesTheEditsBackAndCancelLeavesThem()
        Dim con As New SourceDirectoryConnection With {.DirectoryServer = "127.0.0.1:1", .Partition = "dc=example,dc=test", .User = "cn=admin"}
        ' Cancel writes nothing back, so the server stays :1 and BindingOptions keeps the Secure
        ' value that the connection had without being set.
        Assert.Equal(DialogResult.Cancel, Edit(con, "CancelButton"))
        Assert.Equal("127.0.0.1:1", con.DirectoryServer)
        Assert.Equal(AuthenticationTypes.Secure, con.BindingOptions)
        Assert.Equal(DialogResult.OK, Edit(con, "FinishButton"))
        Assert.Equal("127.0.0.1:2", con.DirectoryServer)
        Assert.Equal(AuthenticationTypes.None, con.BindingOptions)
        Assert.Equal(DirectoryConnection.enumDirectoryType.OpenLDAP, con.DirectoryType)
        ' The user was never edited, so Finish writes its own value back unchanged.
        Assert.Equal("cn=admin", con.User)
    End Sub

    <Fact>
    Public Sub BrowserFillsItsConnectionBoxFromXx()
        Dim con As New DirectoryConnection With {.DirectoryServer = "127.0.0.1:1"}
        Using b As New Browser.Browser()
            ' Connections placed in xx before Show are the ones the toolbar combo box lists.
            b.xx.Add(con)
            b.Show()
            Dim box = CType(Ctl(Of ToolStrip)(b, "ToolStrip1").Items("lstConnections"), ToolStripComboBox)
            Assert.Equal(1, box.Items.Count)
            ' The single entry is selected and shown by its connection string.
            Assert.Equal(con.ConnectionString, box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BrowserConnectWithNoConnectionSelectedDoesNothing()
        Using b As New Browser.Browser()
            b.Show()
            ' With no entry selected in the combo box, Connect opens nothing and CurrentConnection
            ' stays Nothing.
            Ctl(Of ToolStrip)(b, "ToolStrip1").Items("btnConnect").PerformClick()
            Assert.Null(b.CurrentConnection)
        End Using
    End Sub

End Class
