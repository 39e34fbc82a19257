Partial Class frmConfigure
    Inherits SOLVERIX.GUI.Forms.FormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigure))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.chkUsers = New System.Windows.Forms.CheckBox
        Me.chkGroups = New System.Windows.Forms.CheckBox
        Me.chkPublicFolders = New System.Windows.Forms.CheckBox
        Me.chkContacts = New System.Windows.Forms.CheckBox
        Me.lblUserQuery = New System.Windows.Forms.LinkLabel
        Me.lblGroupsQuery = New System.Windows.Forms.LinkLabel
        Me.lblPFQuery = New System.Windows.Forms.LinkLabel
        Me.lblContactQuery = New System.Windows.Forms.LinkLabel
        Me.chkFull = New System.Windows.Forms.CheckBox
        Me.btnContacts = New System.Windows.Forms.Button
        Me.btnPFs = New System.Windows.Forms.Button
        Me.lstContactAs = New System.Windows.Forms.ComboBox
        Me.lstContactFrom = New System.Windows.Forms.ComboBox
        Me.lstPFAs = New System.Windows.Forms.ComboBox
        Me.lstGroupsAs = New System.Windows.Forms.ComboBox
        Me.btnGroups = New System.Windows.Forms.Button
        Me.btnUsers = New System.Windows.Forms.Button
        Me.btnDestCon = New System.Windows.Forms.Button
        Me.btnSrcCon = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSyncName = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblSourceConnection = New System.Windows.Forms.Label
        Me.lblDestinationConnection = New System.Windows.Forms.Label
        Me.lstGroupsFrom = New System.Windows.Forms.ComboBox
        Me.lstPFFrom = New System.Windows.Forms.ComboBox
        Me.lstUserAs = New System.Windows.Forms.ComboBox
        Me.lstUserFrom = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Location = New System.Drawing.Point(25, 38)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(534, 52)
        Me.txtDesc.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDesc, "Description of this synchronization")
        '
        'chkUsers
        '
        Me.chkUsers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkUsers.AutoSize = True
        Me.chkUsers.Location = New System.Drawing.Point(25, 248)
        Me.chkUsers.Name = "chkUsers"
        Me.chkUsers.Size = New System.Drawing.Size(71, 17)
        Me.chkUsers.TabIndex = 3
        Me.chkUsers.Text = "Users"
        Me.ToolTip1.SetToolTip(Me.chkUsers, "Synchronize users")
        Me.chkUsers.UseVisualStyleBackColor = True
        '
        'chkGroups
        '
        Me.chkGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkGroups.AutoSize = True
        Me.chkGroups.Location = New System.Drawing.Point(25, 293)
        Me.chkGroups.Name = "chkGroups"
        Me.chkGroups.Size = New System.Drawing.Size(71, 17)
        Me.chkGroups.TabIndex = 5
        Me.chkGroups.Text = "Groups"
        Me.ToolTip1.SetToolTip(Me.chkGroups, "Synchronize distribution groups")
        Me.chkGroups.UseVisualStyleBackColor = True
        '
        'chkPublicFolders
        '
        Me.chkPublicFolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPublicFolders.AutoSize = True
        Me.chkPublicFolders.Location = New System.Drawing.Point(25, 335)
        Me.chkPublicFolders.Name = "chkPublicFolders"
        Me.chkPublicFolders.Size = New System.Drawing.Size(71, 17)
        Me.chkPublicFolders.TabIndex = 7
        Me.chkPublicFolders.Text = "Public Folders"
        Me.ToolTip1.SetToolTip(Me.chkPublicFolders, "Synchronize public folders")
        Me.chkPublicFolders.UseVisualStyleBackColor = True
        '
        'chkContacts
        '
        Me.chkContacts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkContacts.AutoSize = True
        Me.chkContacts.Location = New System.Drawing.Point(25, 383)
        Me.chkContacts.Name = "chkContacts"
        Me.chkContacts.Size = New System.Drawing.Size(71, 17)
        Me.chkContacts.TabIndex = 9
        Me.chkContacts.Text = "Contacts"
        Me.ToolTip1.SetToolTip(Me.chkContacts, "Synchronize contacts")
        Me.chkContacts.UseVisualStyleBackColor = True
        '
        'lblContactQuery
        '
        Me.lblContactQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblContactQuery.AutoEllipsis = True
        Me.lblContactQuery.Location = New System.Drawing.Point(41, 401)
        Me.lblContactQuery.Name = "lblContactQuery"
        Me.lblContactQuery.Size = New System.Drawing.Size(278, 23)
        Me.lblContactQuery.TabIndex = 23
        Me.lblContactQuery.TabStop = True
        Me.lblContactQuery.Text = "Contact Query"
        Me.ToolTip1.SetToolTip(Me.lblContactQuery, "Query for the contacts")
        '
        'lblPFQuery
        '
        Me.lblPFQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPFQuery.AutoEllipsis = True
        Me.lblPFQuery.Location = New System.Drawing.Point(41, 356)
        Me.lblPFQuery.Name = "lblPFQuery"
        Me.lblPFQuery.Size = New System.Drawing.Size(278, 23)
        Me.lblPFQuery.TabIndex = 23
        Me.lblPFQuery.TabStop = True
        Me.lblPFQuery.Text = "LinkLabel2"
        Me.ToolTip1.SetToolTip(Me.lblPFQuery, "Query for the public folders")
        '
        'lblGroupsQuery
        '
        Me.lblGroupsQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGroupsQuery.AutoEllipsis = True
        Me.lblGroupsQuery.Location = New System.Drawing.Point(41, 312)
        Me.lblGroupsQuery.Name = "lblGroupsQuery"
        Me.lblGroupsQuery.Size = New System.Drawing.Size(278, 18)
        Me.lblGroupsQuery.TabIndex = 23
        Me.lblGroupsQuery.TabStop = True
        Me.lblGroupsQuery.Text = "Groups Query"
        Me.ToolTip1.SetToolTip(Me.lblGroupsQuery, "Query for the groups")
        '
        'lblUserQuery
        '
        Me.lblUserQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblUserQuery.AutoEllipsis = True
        Me.lblUserQuery.Location = New System.Drawing.Point(41, 268)
        Me.lblUserQuery.Name = "lblUserQuery"
        Me.lblUserQuery.Size = New System.Drawing.Size(278, 15)
        Me.lblUserQuery.TabIndex = 23
        Me.lblUserQuery.TabStop = True
        Me.lblUserQuery.Text = "Query"
        Me.ToolTip1.SetToolTip(Me.lblUserQuery, "Query for the users")
        '
        'chkFull
        '
        Me.chkFull.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFull.AutoEllipsis = True
        Me.chkFull.Location = New System.Drawing.Point(302, 74)
        Me.chkFull.Name = "chkFull"
        Me.chkFull.Size = New System.Drawing.Size(227, 22)
        Me.chkFull.TabIndex = 22
        Me.chkFull.Text = "Initial Full Sync"
        Me.ToolTip1.SetToolTip(Me.chkFull, resources.GetString("chkFull.ToolTip"))
        Me.chkFull.UseVisualStyleBackColor = True
        '
        'btnSrcCon
        '
        Me.btnSrcCon.Image = Global.My.Resources.Resources.SourceConnection
        Me.btnSrcCon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSrcCon.Location = New System.Drawing.Point(17, 19)
        Me.btnSrcCon.Name = "btnSrcCon"
        Me.btnSrcCon.Size = New System.Drawing.Size(279, 29)
        Me.btnSrcCon.TabIndex = 1
        Me.btnSrcCon.Text = "Source Connection"
        Me.ToolTip1.SetToolTip(Me.btnSrcCon, "Select the source connection")
        Me.btnSrcCon.UseVisualStyleBackColor = True
        '
        'btnDestCon
        '
        Me.btnDestCon.Image = Global.My.Resources.Resources.DestinationConnection
        Me.btnDestCon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDestCon.Location = New System.Drawing.Point(17, 67)
        Me.btnDestCon.Name = "btnDestCon"
        Me.btnDestCon.Size = New System.Drawing.Size(279, 29)
        Me.btnDestCon.TabIndex = 2
        Me.btnDestCon.Text = "Destination Connection"
        Me.ToolTip1.SetToolTip(Me.btnDestCon, "Select the destination connection")
        Me.btnDestCon.UseVisualStyleBackColor = True
        '
        'lstContactAs
        '
        Me.lstContactAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstContactAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstContactAs.Enabled = False
        Me.lstContactAs.FormattingEnabled = True
        Me.lstContactAs.Items.AddRange(New Object() {"'From Location' Attribute", "'From Department' Attribute", "'From Telephone Attribute'", "'From Facsimile Telephone Number' Attribute", "'From Pager' Attribute", "'From Mobile' Attribute"})
        Me.lstContactAs.Location = New System.Drawing.Point(225, 379)
        Me.lstContactAs.Name = "lstContactAs"
        Me.lstContactAs.Size = New System.Drawing.Size(94, 21)
        Me.lstContactAs.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.lstContactAs, "How the contacts are created")
        '
        'lstUserAs
        '
        Me.lstUserAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstUserAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstUserAs.Enabled = False
        Me.lstUserAs.FormattingEnabled = True
        Me.lstUserAs.Items.AddRange(New Object() {"'From Location' Attribute", "'From Department' Attribute", "'From Telephone Attribute'", "'From Facsimile Telephone Number' Attribute", "'From Pager' Attribute", "'From Mobile' Attribute"})
        Me.lstUserAs.Location = New System.Drawing.Point(225, 246)
        Me.lstUserAs.Name = "lstUserAs"
        Me.lstUserAs.Size = New System.Drawing.Size(94, 21)
        Me.lstUserAs.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.lstUserAs, "How the users are created")
        '
        'lstGroupsAs
        '
        Me.lstGroupsAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstGroupsAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstGroupsAs.Enabled = False
        Me.lstGroupsAs.FormattingEnabled = True
        Me.lstGroupsAs.Items.AddRange(New Object() {"'From Location' Attribute", "'From Department' Attribute", "'From Telephone Attribute'", "'From Facsimile Telephone Number' Attribute", "'From Pager' Attribute", "'From Mobile' Attribute"})
        Me.lstGroupsAs.Location = New System.Drawing.Point(225, 291)
        Me.lstGroupsAs.Name = "lstGroupsAs"
        Me.lstGroupsAs.Size = New System.Drawing.Size(94, 21)
        Me.lstGroupsAs.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.lstGroupsAs, "How the groups are created")
        '
        'lstPFAs
        '
        Me.lstPFAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstPFAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstPFAs.Enabled = False
        Me.lstPFAs.FormattingEnabled = True
        Me.lstPFAs.Items.AddRange(New Object() {"'From Location' Attribute", "'From Department' Attribute", "'From Telephone Attribute'", "'From Facsimile Telephone Number' Attribute", "'From Pager' Attribute", "'From Mobile' Attribute"})
        Me.lstPFAs.Location = New System.Drawing.Point(225, 335)
        Me.lstPFAs.Name = "lstPFAs"
        Me.lstPFAs.Size = New System.Drawing.Size(94, 21)
        Me.lstPFAs.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.lstPFAs, "How the public folders are created")
        '
        'btnContacts
        '
        Me.btnContacts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnContacts.Enabled = False
        Me.btnContacts.Location = New System.Drawing.Point(325, 376)
        Me.btnContacts.Name = "btnContacts"
        Me.btnContacts.Size = New System.Drawing.Size(234, 29)
        Me.btnContacts.TabIndex = 14
        Me.btnContacts.Text = "Select Contacts"
        Me.ToolTip1.SetToolTip(Me.btnContacts, "Select the contacts to synchronize")
        Me.btnContacts.UseVisualStyleBackColor = True
        '
        'btnPFs
        '
        Me.btnPFs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPFs.Enabled = False
        Me.btnPFs.Location = New System.Drawing.Point(325, 330)
        Me.btnPFs.Name = "btnPFs"
        Me.btnPFs.Size = New System.Drawing.Size(234, 29)
        Me.btnPFs.TabIndex = 13
        Me.btnPFs.Text = "Select Public Folders"
        Me.ToolTip1.SetToolTip(Me.btnPFs, "Select the public folders to synchronize")
        Me.btnPFs.UseVisualStyleBackColor = True
        '
        'btnGroups
        '
        Me.btnGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGroups.Enabled = False
        Me.btnGroups.Location = New System.Drawing.Point(325, 286)
        Me.btnGroups.Name = "btnGroups"
        Me.btnGroups.Size = New System.Drawing.Size(234, 29)
        Me.btnGroups.TabIndex = 12
        Me.btnGroups.Text = "Select Distribution Groups"
        Me.ToolTip1.SetToolTip(Me.btnGroups, "Select the distribution groups to synchronize")
        Me.btnGroups.UseVisualStyleBackColor = True
        '
        'btnUsers
        '
        Me.btnUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUsers.Enabled = False
        Me.btnUsers.Location = New System.Drawing.Point(325, 241)
        Me.btnUsers.Name = "btnUsers"
        Me.btnUsers.Size = New System.Drawing.Size(234, 29)
        Me.btnUsers.TabIndex = 11
        Me.btnUsers.Text = "Select Users"
        Me.ToolTip1.SetToolTip(Me.btnUsers, "Select the users to synchronize")
        Me.btnUsers.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoEllipsis = True
        Me.Label6.Location = New System.Drawing.Point(302, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(227, 27)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Put the e-mail adress in the following Attributes:"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Label2"
        '
        'lblSyncName
        '
        Me.lblSyncName.AutoEllipsis = True
        Me.lblSyncName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSyncName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblSyncName.Location = New System.Drawing.Point(12, 9)
        Me.lblSyncName.Name = "lblSyncName"
        Me.lblSyncName.Size = New System.Drawing.Size(512, 24)
        Me.lblSyncName.TabIndex = 17
        Me.lblSyncName.Text = "Sync Name:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblContactQuery)
        Me.GroupBox1.Controls.Add(Me.lblPFQuery)
        Me.GroupBox1.Controls.Add(Me.lblGroupsQuery)
        Me.GroupBox1.Controls.Add(Me.lblUserQuery)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lstContactAs)
        Me.GroupBox1.Controls.Add(Me.lstContactFrom)
        Me.GroupBox1.Controls.Add(Me.lstPFFrom)
        Me.GroupBox1.Controls.Add(Me.lstGroupsFrom)
        Me.GroupBox1.Controls.Add(Me.lstUserFrom)
        Me.GroupBox1.Controls.Add(Me.lstUserAs)
        Me.GroupBox1.Controls.Add(Me.lstGroupsAs)
        Me.GroupBox1.Controls.Add(Me.lstPFAs)
        Me.GroupBox1.Controls.Add(Me.btnContacts)
        Me.GroupBox1.Controls.Add(Me.btnPFs)
        Me.GroupBox1.Controls.Add(Me.btnGroups)
        Me.GroupBox1.Controls.Add(Me.btnUsers)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.chkContacts)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Controls.Add(Me.chkPublicFolders)
        Me.GroupBox1.Controls.Add(Me.chkUsers)
        Me.GroupBox1.Controls.Add(Me.chkGroups)
        Me.GroupBox1.Location = New System.Drawing.Point(27, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(577, 430)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Objects to Sync"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(200, 382)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "as"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(198, 338)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "as"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(198, 294)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "as"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(198, 249)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "as"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.chkFull)
        Me.GroupBox2.Controls.Add(Me.btnSrcCon)
        Me.GroupBox2.Controls.Add(Me.lblDestinationConnection)
        Me.GroupBox2.Controls.Add(Me.btnDestCon)
        Me.GroupBox2.Controls.Add(Me.lblSourceConnection)
        Me.GroupBox2.Location = New System.Drawing.Point(23, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(536, 124)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Connections"
        '
        'lblDestinationConnection
        '
        Me.lblDestinationConnection.Location = New System.Drawing.Point(14, 99)
        Me.lblDestinationConnection.Name = "lblDestinationConnection"
        Me.lblDestinationConnection.Size = New System.Drawing.Size(418, 22)
        Me.lblDestinationConnection.TabIndex = 21
        Me.lblDestinationConnection.Text = "Destination"
        '
        'lblSourceConnection
        '
        Me.lblSourceConnection.AutoEllipsis = True
        Me.lblSourceConnection.Location = New System.Drawing.Point(14, 51)
        Me.lblSourceConnection.Name = "lblSourceConnection"
        Me.lblSourceConnection.Size = New System.Drawing.Size(418, 20)
        Me.lblSourceConnection.TabIndex = 21
        Me.lblSourceConnection.Text = "Label5"
        '
        'lstContactFrom
        '
        Me.lstContactFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstContactFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstContactFrom.Enabled = False
        Me.lstContactFrom.FormattingEnabled = True
        Me.lstContactFrom.Items.AddRange(New Object() {"Source", "Destination"})
        Me.lstContactFrom.Location = New System.Drawing.Point(102, 379)
        Me.lstContactFrom.Name = "lstContactFrom"
        Me.lstContactFrom.Size = New System.Drawing.Size(94, 21)
        Me.lstContactFrom.TabIndex = 4
        '
        'lstPFFrom
        '
        Me.lstPFFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstPFFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstPFFrom.Enabled = False
        Me.lstPFFrom.FormattingEnabled = True
        Me.lstPFFrom.Items.AddRange(New Object() {"Source"})
        Me.lstPFFrom.Location = New System.Drawing.Point(102, 335)
        Me.lstPFFrom.Name = "lstPFFrom"
        Me.lstPFFrom.Size = New System.Drawing.Size(94, 21)
        Me.lstPFFrom.TabIndex = 4
        '
        'lstGroupsFrom
        '
        Me.lstGroupsFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstGroupsFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstGroupsFrom.Enabled = False
        Me.lstGroupsFrom.FormattingEnabled = True
        Me.lstGroupsFrom.Items.AddRange(New Object() {"Source", "Destination"})
        Me.lstGroupsFrom.Location = New System.Drawing.Point(102, 290)
        Me.lstGroupsFrom.Name = "lstGroupsFrom"
        Me.lstGroupsFrom.Size = New System.Drawing.Size(94, 21)
        Me.lstGroupsFrom.TabIndex = 4
        '
        'lstUserFrom
        '
        Me.lstUserFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstUserFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstUserFrom.Enabled = False
        Me.lstUserFrom.FormattingEnabled = True
        Me.lstUserFrom.Items.AddRange(New Object() {"Source", "Destination"})
        Me.lstUserFrom.Location = New System.Drawing.Point(102, 246)
        Me.lstUserFrom.Name = "lstUserFrom"
        Me.lstUserFrom.Size = New System.Drawing.Size(94, 21)
        Me.lstUserFrom.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(505, 476)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(99, 28)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "&Continue"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(28, 476)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(99, 28)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConfigure
        '
        Me.AcceptButton = Me.btnOK
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(634, 512)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSyncName)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 500)
        Me.Name = "frmConfigure"
        Me.ShowIcon = False
        Me.Text = "frmConfigure"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
