' Lets a user set up a directory connection and pick a container from a browsed directory tree.
' Setting DirectoryConnection fills the fields, binds the tree to the server root and reselects
' the stored root object through Find. Selecting nodes writes the chosen path into txtSummaryPath
' and can feed the details list. Finish copies the fields back into the same DirectoryConnection
' object and closes with OK. Option Compare Text makes the string comparisons here, such as the
' checks against "", case-insensitive.
Option Compare Text

Imports System.DirectoryServices
Imports Norrivo.Common


Partial Public Class DNSelectorForm
    Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region

#Region "Operation: Set"

    ''' <summary>
    ''' Turning this on shows check boxes on the tree, and that is when DrasaRio1_AfterCheck gets to
    ''' propagate checks through the tree.
    ''' </summary>
    Public Property ContainerSelectionEnabled() As Boolean
        Get
            Return Me._containerSelectionEnabled
        End Get
        Set(ByVal Value As Boolean)
            Me._containerSelectionEnabled = Value
            Me.DrasaRio1.CheckBoxes = Value
        End Set
    End Property

    Public Property DirectoryConnection() As DirectoryConnection
        Get
            Return Me._connection
        End Get
        Set(ByVal value As DirectoryConnection)
            Dim waitForm As Waiting
            Dim rootPath As String
            Dim SelectedNode As TreeNode

            ' The object is kept by reference, so Wizard1_FinishClick later writes the edited
            ' values back into the caller's own instance.
            Me._connection = value

            If Me._connection Is Nothing Then Return
            Me.txtUser.Text = Me._connection.User
            Me.txtPWD.Text = Me._connection.Password
            Me.txtPartition.Text = Me._connection.Partition
            Me.txtServer.Text = Me._connection.DirectoryServer
            ' Assigning Text selects the list item with that text, which works because the
            ' constructor filled the items with the same strings.
            Me.lstBindingOptions.Text = Me.GetAuthentificationString(Me._connection.BindingOptions)
            Me.lstDirectoryTypes.Text = Me.GetDirectoryType(Me._connection.DirectoryType)

            Me.txtSummaryPath.Text = Me._connection.ConnectionRootObject

            waitForm = New Waiting()

            Try
                ' With no server set, only the fields are filled and no directory bind is tried.
                If Me._connection.DirectoryServer <> "" Then
                    Me.DrasaRio1.SchemaFilter.Add("")
                    Me.DrasaRio1.SchemaFilter.Add("")
                    Me.DrasaRio1.SchemaFilter.Add("")

                    waitForm.Show()
                    waitForm.Refresh()

                    rootPath = Me._connection.DirectoryServer
                    If Me._connection.Partition <> "" Then
                        rootPath = rootPath & "/" & Me._connection.Partition
                    End If

                    ' Credentials are passed only when a password is stored; otherwise the entry
                    ' binds with the default credentials of the running process.
                    If Me._connection.Password <> "" Then
                        Me.DrasaRio1.RootDirectoryEntry = New DirectoryEntry(rootPath, Me._connection.User, Me._connection.Password, Me._connection.BindingOptions)
                    Else
                        Me.DrasaRio1.RootDirectoryEntry = New DirectoryEntry(rootPath)
                    End If

                    Me.DrasaRio1.TopNode.ExpandAll()

                    If Me._connection.ConnectionRootObject <> "" Then
                        SelectedNode = Me.Find(Me.DrasaRio1, Me._connection.ConnectionRootObject)
                        If Not SelectedNode Is Nothing Then
                            Me.DrasaRio1.SelectedNode = SelectedNode
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Reset after the fields are loaded, so the form starts as unmodified even when the
            ' bind failed.
            Dirty = False

            ' Placed after the Try block, so the wait form is closed whether the bind succeeded or
            ' threw.
            waitForm.Hide()
            waitForm.Dispose()
            waitForm = Nothing

        End Set
    End Property

    Public Sub New()
        ' Created before InitializeComponent, so a form that is never given a connection still has
        ' an object for Finish to fill.
        Me._connection = New DirectoryConnection()
        Me.InitializeComponent()
        ' The designer's item texts are empty; the items get the texts the setter selects by.
        For i As Integer = 0 To Me.lstDirectoryTypes.Items.Count - 1 : Me.lstDirectoryTypes.Items(i) = Me.GetDirectoryType(i) : Next
        ' Item i shows the name for BindingValues(i), so a list index maps straight back to its
        ' enum value in BindingOptions.
        For i As Integer = 0 To Me.lstBindingOptions.Items.Count - 1 : Me.lstBindingOptions.Items(i) = Me.GetAuthentificationString(BindingValues(i)) : Next
    End Sub

    ''' <summary>
    ''' Enum.GetValues returns the values in ascending order, starting with None (0), and two
    ''' AuthenticationTypes names share one value, so Distinct leaves one entry per value.
    ''' </summary>
    Private Shared ReadOnly BindingValues() As AuthenticationTypes = [Enum].GetValues(GetType(AuthenticationTypes)).Cast(Of AuthenticationTypes)().Distinct().ToArray()
#End Region

    ''' <summary>
    ''' The key is split on "/" and rebuilt one segment at a time, and each prefix is searched for
    ''' as a node key over the whole tree. For "a/b/c" it tries "a", then "a/b", then "a/b/c" and
    ''' returns the first prefix that matches, so the shortest matching prefix wins.
    ''' </summary>
    Public Overloads Function Find(ByVal trv As TreeView, ByVal keytofind As String) As TreeNode
        Dim return_node As TreeNode
        Dim tmp_result() As TreeNode
        Dim tmp_string As String
        Dim xpath As String
        Dim currentIndex As Integer

        xpath = ""

        Try
            Dim c() As Char = {"/"}
            Dim DNParts() As String
            DNParts = keytofind.Split(c)            'DN can be build with the '/' char

            For currentIndex = 0 To DNParts.Length - 1
                tmp_string = DNParts(currentIndex)

                If xpath <> "" Then
                    xpath = xpath & "/" & tmp_string
                Else
                    ' A leading "/" leaves the first segment empty, so "/a" is searched as "a".
                    xpath = xpath & tmp_string
                End If

                ' An empty segment is kept in the prefix but never searched for on its own.
                If tmp_string <> "" Then
                    tmp_result = trv.Nodes.Find(xpath, True)

                    If tmp_result.Length > 0 Then
                        ' EnsureVisible expands the ancestors and scrolls so the node found is in
                        ' view.
                        tmp_result(0).EnsureVisible()
                        return_node = tmp_result(0)
                        Return return_node
                    End If
                End If
            Next

            return_node = Nothing

        Catch ex As Exception
            ' A Nothing key makes Split throw, and that case ends here with Nothing.
            Return Nothing
        End Try

        Return return_node
    End Function

    Private Sub DrasaRio1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DrasaRio1.AfterSelect

        Dim CurrentEntry As DirectoryEntry

        ' The details list is refreshed only while its panel is open; LinkLabel1_LinkClicked loads
        ' it when the panel is opened.
        If Not Me.SplitContainer1.Panel2Collapsed Then
            CurrentEntry = Me.DrasaRio1.SelectedDirectoryEntry

            Try
                CurrentEntry.Children.SchemaFilter.Clear()
            Catch ex As Exception
            End Try

            Me.SysatroListView1.RootDirectoryEntry = CurrentEntry
        End If

        If Me.DrasaRio1.SelectedDirectoryEntry Is Nothing Then
            If Me.DrasaRio1.Nodes.Count > 0 Then
                ' With no selected entry, only the top node gets the root path, and any other
                ' selection leaves the summary unchanged.
                If Not Me.DrasaRio1.TopNode.IsSelected Then Exit Sub
                Me.txtSummaryPath.Text = Agent.ConvertPathToDN(Me.DrasaRio1.RootDirectoryEntry.Path)
            End If
            Exit Sub
        End If

        Try
            Me.txtSummaryPath.Text = Agent.ConvertPathToDN(Me.DrasaRio1.SelectedDirectoryEntry.Path)

            Try
                ' If converting the path gives an empty DN, a property of the entry is converted
                ' as a fallback.
                If Me.txtSummaryPath.Text = "" Then
                    Me.txtSummaryPath.Text = Agent.ConvertPathToDN(CStr(Me.DrasaRio1.SelectedDirectoryEntry.Properties("").Value))
                End If
            Catch ex2 As Exception
            End Try

            Me.Wizard1.NextButton.Enabled = True
        Catch ex As Exception
            MsgBox("", MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the details panel and flips the link text to match the new state.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If Me.SplitContainer1.Panel2Collapsed Then
            Me.SplitContainer1.Panel2Collapsed = False
            Me.LinkLabel1.Text = RM.GetString("T_HIDE_DETAILS")
            Me.SysatroListView1.RootDirectoryEntry = Me.DrasaRio1.SelectedDirectoryEntry
        Else
            Me.SplitContainer1.Panel2Collapsed = True
            Me.LinkLabel1.Text = RM.GetString("T_SHOW_DETAILS")
        End If

    End Sub

    Public ReadOnly Property DirectoryType() As DirectoryConnection.enumDirectoryType
        Get
            ' No selection (-1) is clamped to 0, giving the enum value 0; the constructor keeps
            ' list indexes equal to enum values.
            Return CType(Math.Max(Me.lstDirectoryTypes.SelectedIndex, 0), DirectoryConnection.enumDirectoryType)
        End Get
    End Property

    Public ReadOnly Property BindingOptions() As System.DirectoryServices.AuthenticationTypes
        Get
            ' No selection (-1) is clamped to index 0, which is None.
            Return BindingValues(Math.Max(Me.lstBindingOptions.SelectedIndex, 0))
        End Get
    End Property

    Public Function GetDirectoryType(ByVal dirType As DirectoryConnection.enumDirectoryType) As String
        Select Case dirType
            Case DirectoryConnection.enumDirectoryType.ActiveDirectory
                Return "Microsoft Active Directory"
            Case DirectoryConnection.enumDirectoryType.SUNOne
                Return "Sun ONE Directory"
            Case DirectoryConnection.enumDirectoryType.OpenLDAP
                Return "OpenLDAP"
            Case DirectoryConnection.enumDirectoryType.Other
                Return "Other LDAP Implementation"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The duplicate enum value matches the first Case that carries it.
    ''' </summary>
    Public Function GetAuthentificationString(ByVal authType As AuthenticationTypes) As String

        Select Case authType
            Case AuthenticationTypes.Anonymous
                Return RM.GetString("A_ANONYMOUS")
            Case AuthenticationTypes.Delegation
                Return RM.GetString("A_DELEGATION")
            Case AuthenticationTypes.Encryption
                Return RM.GetString("A_ENCRYPTION")
            Case AuthenticationTypes.FastBind
                Return RM.GetString("A_FASTBIND")
            Case AuthenticationTypes.None
                Return RM.GetString("A_NONE")
            Case AuthenticationTypes.ReadonlyServer
                Return RM.GetString("A_READONLYSERVER")
            Case AuthenticationTypes.Sealing
                Return RM.GetString("A_SEALING")
            Case AuthenticationTypes.Secure
                Return RM.GetString("A_SECURE")
            Case AuthenticationTypes.SecureSocketsLayer
                Return RM.GetString("A_SECURESOCKETSLAYER")
            Case AuthenticationTypes.ServerBind
                Return RM.GetString("A_SERVERBIND")
            Case AuthenticationTypes.Signing
                Return RM.GetString("A_SIGNING")
            Case Else
                Return ""
        End Select

    End Function

    Private Sub DrasaRio1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles DrasaRio1.AfterCheck

        Dim CheckedNode As TreeNode

        CheckedNode = e.Node

        ' Unchecking a child also unchecks its parent, and that raises AfterCheck on the parent,
        ' so the uncheck moves up through every checked ancestor.
        If Not CheckedNode.Parent Is Nothing Then
            If Not CheckedNode.Checked Then
                CheckedNode.ForeColor = Color.Black
                CheckedNode.Parent.Checked = False
            End If
        End If

        Dim n As TreeNode

        If CheckedNode.Checked Then

            ' Checking each child raises AfterCheck again, so a check spreads down the whole
            ' subtree and greys each descendant. Next is enabled only when the checked node has
            ' children.
            For Each n In CheckedNode.Nodes
                n.Checked = True
                n.ForeColor = Color.DimGray
                Me.Wizard1.NextButton.Enabled = True
            Next

            Exit Sub
        End If

        ' Unchecking a node restores the children's color but leaves them checked.
        For Each n In CheckedNode.Nodes
            n.ForeColor = Color.Black
        Next

    End Sub

    Private Sub Wizard1_FinishClick() Handles Wizard1.FinishClick
        Me._connection.DirectoryServer = Me.txtServer.Text
        Me._connection.Partition = Me.txtPartition.Text
        Me._connection.User = Me.txtUser.Text
        Me._connection.Password = Me.txtPWD.Text
        Me._connection.BindingOptions = Me.BindingOptions
        Me._connection.DirectoryType = Me.DirectoryType
        Me._connection.ConnectionRootObject = Me.txtSummaryPath.Text
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Wizard1_CancelClick() Handles Wizard1.CancelClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
